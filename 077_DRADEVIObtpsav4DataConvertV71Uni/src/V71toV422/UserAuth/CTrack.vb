' Converts V71 track records into V422 form. CreateCollection builds a new V422 collection by
' passing each source item to ConvertItem. MoveCollection instead writes source items over
' existing V422 slots from a start index and returns how many slots it filled. ConvertItem
' converts the track setting through ConvertTrackSetting, rebuilds each counter list with
' ConvertTypeCounter or ConvertSizeCounter, and maps the edit flag through CCommon.
' ConvertTrackSetting recomputes the print and colour send flags from the string function limits
' so that they agree with them.
Namespace V71toV422.UserAuth
  Public Class CTrack

    ''' <summary>
    ''' V6.9データチトラックオブジェクトコレクションをV4.22データチトラックオブジェクトコレクションに変換する
    ''' </summary>
    ''' <param name="sourceList">V6.9データのオブジェクトコレクションオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' [動作]
    ''' 引数のV6.9データオブジェクトコレクションの中身の情報をV4.22データオブジェクトコレクションオブジェクトにコピーし、こちらに返却する。
    ''' [備考]
    ''' </remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection) _
    As DataObjectV422.Device.UserAuth.CTrackInfoCollection

      '変数定義
      Dim c1 As Object  'カウンタ

      'インスタンス生成
      Dim ret As New DataObjectV422.Device.UserAuth.CTrackInfoCollection

      ' Each element is cast to CTrackInfo, so the source must hold only that type. A Nothing
      ' element makes ConvertItem return Nothing, which is then passed to Add.
      For Each c1 In sourceList
        ret.Add(ConvertItem(DirectCast(c1, DataObjectV71.Device.UserAuth.CTrackInfo), Nothing))
      Next

      Return ret

    End Function

    ''' <summary>
    ''' V6.9データチトラックオブジェクトコレクションの内容をV4.22データオブジェクトコレクションオブジェクトに移す
    ''' </summary>
    ''' <param name="sourceList">データ転送元オブジェクトコレクションオブジェクト</param>
    ''' <param name="destList">データ転送先オブジェクトコレクションオブジェクト</param>
    ''' <param name="intStartIndex">データ転送先オブジェクトコレクションオブジェクトのインデックス転送開始位置</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' [動作]
    ''' 引数のV4.22データオブジェクトコレクションオブジェクトの指定インデックス以降の中身を空のものとして判定し、
    ''' 中身の空のV4.22オブジェクトに引数のV6.9データオブジェクトコレクションの中からそのフラグが更新、新規、仮の
    ''' オブジェクトの情報を移し、移動したオブジェクトの数を返却する。
    ''' [備考]
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) _
    As Integer

      'インスタンス生成
      Dim aryIndex() As Integer = Nothing   '転送先オブジェクトコレクションオブジェクト上の空オブジェクトの位置（要素）を格納する


      '変数定義
      Dim c1 As Integer 'カウンタ
      Dim c2 As Integer 'カウンタ
      Dim c3 As Integer 'カウンタ

      '初期化
      c2 = 0
      c3 = 0

      With destList

        ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
        If intStartIndex < .Count Then

          ' Records, in order, every index from intStartIndex onward whose V422 edit flag is
          ' Modified or Appended; these are the slots that may be overwritten. For example, flags
          ' Registered, Appended, Modified with intStartIndex 0 give aryIndex {1, 2} and c2 = 2.
          For c1 = intStartIndex To .Count - 1

            Select Case .Item(c1).EditFlag

              Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, _
                  DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended

                '位置配列をひとつ増やす
                ReDim Preserve aryIndex(c2)

                '位置を記録
                aryIndex(c2) = c1

                'カウンタインクリメント
                c2 += 1

            End Select

          Next

          '空のオブジェクトがある場合、情報を格納する
          If c2 > 0 Then
            ' Source items flagged Modified, Appended or Registered are taken in order and written
            ' into the recorded slots, and other flags are skipped. The loop stops once every slot
            ' is used. Continuing the example, three qualifying source items fill slots 1 and 2,
            ' the third is dropped, and 2 is returned.
            For Each objIn As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
              Select Case objIn.EditFlag
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, _
                DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered

                  If c3 >= c2 Then Exit For
                  ' The slot's existing object is updated in place. The return value is not
                  ' needed, because dest refers to the same object that the collection holds.
                  ConvertItem(objIn, .Item(aryIndex(c3)))

                  c3 += 1

              End Select
            Next
          End If
        End If
      End With

      ' Returns the number of slots filled. It is 0 when intStartIndex is at or past Count, when
      ' no slot is Modified or Appended, or when no source item qualifies.
      Return c3
    End Function

    ''' <summary>
    ''' V6.9データチトラックオブジェクトの変換
    ''' </summary>
    ''' <param name="source">V6.9データのオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' [動作]
    ''' 引数のV6.9データオブジェクトの中身の情報をV4.22データオブジェクトオブジェクトにコピーし、こちらに返却する。
    ''' [備考]
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV422.Device.UserAuth.CTrackInfo) _
    As DataObjectV422.Device.UserAuth.CTrackInfo

      ' A Nothing source yields Nothing even when a dest was passed, and that dest is left
      ' untouched.
      If source Is Nothing Then
        Return Nothing
      End If

      If dest Is Nothing Then
        dest = New DataObjectV422.Device.UserAuth.CTrackInfo
      End If

      With dest

        ' The track setting is always replaced by a newly built object, even when dest already
        ' holds one.
        .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

        ' Counters are converted only when the source has them; otherwise dest keeps its current
        ' TrackCounter.
        If Not source.TrackCounter Is Nothing Then

          .TrackCounter = New DataObjectV422.Device.UserAuth.Parameter.CTrackCounter

          With .TrackCounter

            .TrackID = source.TrackCounter.TrackID
            .TrackType = source.TrackCounter.TrackType

            '変数定義
            Dim c As Integer  'カウンタ

            '初期化
            c = 0

            'Totalカウンタ
            .TotalCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
            ' Each counter list is replaced by a new collection and filled one element at a time,
            ' so a reused dest keeps none of its old counters. Every source list must exist, since
            ' its Count is read without a check.
            For c = 0 To source.TrackCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(c), Nothing))
            Next

            'Copyカウンタ
            .CopyCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
            For c = 0 To source.TrackCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(c), Nothing))
            Next

            'Printカウンタ
            .PrintCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
            For c = 0 To source.TrackCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(c), Nothing))
            Next

            'Scan/Faxカウンタ
            .ScanFaxCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
            For c = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(c), Nothing))
            Next

            'TotalSizeカウンタ
            .TotalSizeCounterList = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounterCollection
            For c = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(c), Nothing))
            Next

          End With

        End If

        .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        .IsExecuteCounterClear = source.IsExecuteCounterClear

      End With

      Return dest

    End Function

    ''' <summary>
    ''' V6.9データチトラック設定オブジェクトの変換
    ''' </summary>
    ''' <param name="source">V6.9データのオブジェクト</param>
    ''' <param name="dest">V4.22データのオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' [動作]
    ''' 引数のV6.9データオブジェクトの中身の情報をV4.22データオブジェクトオブジェクトにコピーし、こちらに返却する。
    ''' [備考]
    ''' </remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CTrackSetting) _
    As DataObjectV422.Device.UserAuth.Parameter.CTrackSetting

      ' Because dest is ByRef, a newly created object is also written back to the caller's
      ' variable. ConvertItem passes Nothing and uses the returned object.
      If dest Is Nothing Then
        dest = New DataObjectV422.Device.UserAuth.Parameter.CTrackSetting
      End If

      With dest

        .TrackID = source.TrackID
        .TrackType = source.TrackType
        .TrackName = source.TrackName
        .TrackInfo = source.TrackInfo
        .EnableTrackPassword = source.EnableTrackPassword
        .TrackPassword = source.TrackPassword
        .AccountStop = source.AccountStop

        ' The nested TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit objects must
        ' already exist on dest. Their source counterparts are read without null checks.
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

        '台数制限
        With .BoxNumberLimit
          ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as they are;
          ' neither is derived from the other.
          .IsLimitOn = source.BoxNumberLimit.IsLimitOn
          .Limit = source.BoxNumberLimit.Limit
          .LimitOn = source.BoxNumberLimit.LimitOn
          .LimitValue = source.BoxNumberLimit.LimitValue
        End With

        '機能制限と整合性を維持する
        With source.FunctionLimit
          ' The IsPrint values copied above are recomputed here so they always match the function
          ' limits. If copy, print send or print is All, both colour and black-and-white are
          ' enabled; otherwise BlackOnly on any of them enables black-and-white only; otherwise
          ' both are off. The literal is the receiver of Equals, so a Nothing limit simply fails
          ' to match.
          If "All".Equals(.EnableCopy2) _
          OrElse "All".Equals(.EnablePrintSend2) _
          OrElse "All".Equals(.EnablePrint2) Then

            dest.ColorPrint.IsPrint = True
            dest.BwPrint.IsPrint = True

          ElseIf "BlackOnly".Equals(.EnableCopy2) _
          OrElse "BlackOnly".Equals(.EnablePrintSend2) _
          OrElse "BlackOnly".Equals(.EnablePrint2) Then

            dest.ColorPrint.IsPrint = False
            dest.BwPrint.IsPrint = True

          Else

            dest.ColorPrint.IsPrint = False
            dest.BwPrint.IsPrint = False

          End If

          'カラー送信カウントは送信機能に依存する
          If "All".Equals(.EnableFaxSend2) OrElse _
          "All".Equals(.EnableScan2) Then
            ' Colour send is on only when fax send or scan is exactly All. BlackOnly, Off or
            ' anything else on both turns it off.
            dest.ColorSend.IsSend = True
          Else
            dest.ColorSend.IsSend = False
          End If

        End With

      End With

      Return dest

    End Function

    ''' <summary>
    ''' V6.9データカウンタオブジェクトの変換
    ''' </summary>
    ''' <remarks>
    ''' [動作]
    ''' 引数のV6.9データオブジェクトの中身の情報をV4.22データオブジェクトオブジェクトにコピーし、こちらに返却する。
    ''' [備考]
    ''' </remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) _
    As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter

      ' Fills the given dest, or a new one that is also handed back through the ByRef parameter,
      ' with the counter type and count.
      If dest Is Nothing Then
        dest = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
      End If

      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With

      Return dest

    End Function


    ''' <summary>
    ''' V6.9データカウンタオブジェクトの変換
    ''' </summary>
    ''' <remarks>
    ''' [動作]
    ''' 引数のV6.9データオブジェクトの中身の情報をV4.22データオブジェクトオブジェクトにコピーし、こちらに返却する。
    ''' [備考]
    ''' </remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) _
    As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter

      ' Same pattern as ConvertTypeCounter, copying the size code and count.
      If dest Is Nothing Then
        dest = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
      End If

      With dest
        .SizeCode = source.SizeCode
        .Count = source.Count
      End With

      Return dest

    End Function

  End Class

End Namespace
