' Converts V41 user-authentication track records, meaning track settings and their counters, into
' the V612 object model. CreateCollection builds a new V612 collection from every source entry.
' MoveCollection instead overwrites existing V612 entries, matching them in order with flagged
' source entries. Both paths go through ConvertItem, which hands the setting to
' ConvertTrackSetting and each counter element to ConvertTypeCounter or ConvertSizeCounter. Each
' per-part converter creates its target when given Nothing and otherwise fills the object passed
' in.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports Common = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V41toV612.Common

Namespace V41toV612.UserAuth
  ''' <summary>
  ''' CTrackクラスの変換
  ''' </summary>
  Public Class CTrack
    ''' <summary>
    ''' コレクションの作成
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V41.Device.UserAuth.CTrackInfoCollection) As V612.Device.UserAuth.CTrackInfoCollection
      ' An empty sourceList yields an empty collection.
      Dim dest As New V612.Device.UserAuth.CTrackInfoCollection
      'データリストの生成
      For Each Source As V41.Device.UserAuth.CTrackInfo In sourceList
        ' Passing Nothing makes ConvertItem allocate a fresh target. A Nothing source entry adds
        ' Nothing to the collection.
        dest.Add(CTrack.ConvertItem(Source, Nothing))
      Next
      Return dest
    End Function

    ''' <summary>
    ''' コレクションの移送
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V41.Device.UserAuth.CTrackInfoCollection, ByRef destList As V612.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
      ' Returns 0 without copying when intStartIndex is at or beyond destList.Count, so at
      ' least one entry must remain from the start index.
      Dim indexDest As Integer = 0
      'データ数チェック
      If intStartIndex >= destList.Count Then
        ' The return value counts overwritten target entries, so 0 here means nothing was copied.
        Return 0
      End If
      '有効なデータの対応するデータを抽出
      Dim intArray() As Integer = Nothing
      ' lngCount is both the number of collected target indices and the length of intArray.
      Dim lngCount As Integer = 0
      ' Collects target slots from intStartIndex onward. For example, if entries 1 and 3 are
      ' Appended and entry 2 has another flag, a start of 1 gives intArray {1, 3}.
      For index As Integer = intStartIndex To destList.Count - 1
        Select Case destList(index).EditFlag
          Case V612.Device.Common.CEnumDefine.EEditFlag.Appended, _
               V612.Device.Common.CEnumDefine.EEditFlag.Modified
            'リストの追加
            ReDim Preserve intArray(lngCount)
            intArray(lngCount) = index
            lngCount += 1
        End Select
      Next
      ' When no target entry from the start index is Appended or Modified, no source is read and 0
      ' is returned.
      If lngCount > 0 Then
        ' Pairs the nth source entry flagged Current, New_Add or Update with the nth collected
        ' target index. Source entries beyond the collected target slots are not copied.
        For Each Source As V41.Device.UserAuth.CTrackInfo In sourceList
          ' Source entries with any other flag are skipped without using up a target slot.
          Select Case Source.EditFlag
            Case V41.Device.Common.CEnumDefine.EEditFlag.Registered, _
                 V41.Device.Common.CEnumDefine.EEditFlag.Appended, _
                 V41.Device.Common.CEnumDefine.EEditFlag.Modified
              'データコピー
              If indexDest >= lngCount Then Exit For
              ' ConvertItem fills the existing target object in place. That object's EditFlag is
              ' replaced with the mapped flag of the source.
              CTrack.ConvertItem(Source, destList(intArray(indexDest)))
              indexDest += 1
          End Select
        Next
      End If
      ' The result lies between 0 and lngCount. For example, three qualifying sources and two
      ' slots give 2.
      Return indexDest
    End Function

    ''' <summary>
    ''' 項目の移送
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V41.Device.UserAuth.CTrackInfo, ByVal dest As V612.Device.UserAuth.CTrackInfo) As V612.Device.UserAuth.CTrackInfo
      ' For a Nothing source, any dest passed in is left untouched.
      If source Is Nothing Then
        Return Nothing
      End If
      '新規作成
      If dest Is Nothing Then
        dest = New V612.Device.UserAuth.CTrackInfo
      End If

      With dest
        '--------------------------------------------------------------------------------
        '要素の作成
        '--------------------------------------------------------------------------------
        'トラック設定
        .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
        'トラックカウンター
        If source.TrackCounter IsNot Nothing Then
          ' The counter is rebuilt from scratch only when the source has one. Otherwise
          ' dest.TrackCounter keeps whatever it held before.
          .TrackCounter = New V612.Device.UserAuth.Parameter.CTrackCounter
          With .TrackCounter
            'トラックID
            .TrackID = source.TrackCounter.TrackID
            '部門種別
            .TrackType = source.TrackCounter.TrackType
            'トータルカウンターリスト
            Dim index As Integer = 0
            ' Each list is replaced by a new collection and filled in source order, so its count
            ' matches the source list.
            .TotalCounterList = New V612.Device.UserAuth.Parameter.CTypeCounterCollection
            For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
            Next
            'コピーカウンターリスト
            .CopyCounterList = New V612.Device.UserAuth.Parameter.CTypeCounterCollection
            For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
            Next
            'プリントカウンターリスト
            .PrintCounterList = New V612.Device.UserAuth.Parameter.CTypeCounterCollection
            For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
            Next
            'スキャンファクスカウンターリスト
            .ScanFaxCounterList = New V612.Device.UserAuth.Parameter.CTypeCounterCollection
            For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
            Next
            'トータルサイズカウンターリスト
            .TotalSizeCounterList = New V612.Device.UserAuth.Parameter.CSizeCounterCollection
            For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
            Next
          End With
        End If
        '--------------------------------------------------------------------------------
        '値の設定
        '--------------------------------------------------------------------------------
        .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        .IsExecuteCounterClear = source.IsExecuteCounterClear
      End With
      ' Returns either the object passed in or the newly created one.
      Return dest
    End Function

    ''' <summary>
    ''' トラック設定
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As V41.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V612.Device.UserAuth.Parameter.CTrackSetting) As V612.Device.UserAuth.Parameter.CTrackSetting

      ' Because dest is ByRef, an object created here is also seen by the caller through the
      ' argument. source is not checked for Nothing.
      If dest Is Nothing Then
        dest = New V612.Device.UserAuth.Parameter.CTrackSetting
      End If

      With dest
        '--------------------------------------------------------------------------------
        '値の設定
        '--------------------------------------------------------------------------------
        'トラックID
        .TrackID = source.TrackID
        '部門種別
        .TrackType = source.TrackType
        'トラック名
        .TrackName = source.TrackName
        'トラック情報
        .TrackInfo = source.TrackInfo
        'トラックパスワードの有無フラグ
        .EnableTrackPassword = source.EnableTrackPassword
        'トラックパスワード
        .TrackPassword = source.TrackPassword

        'トータルプリント制限
        With .TotalPrint
          ' The TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit and
          ' custom pattern sub-objects are written into here, not created.
          .Limit = source.TotalPrint.Limit
          .IsLimitOn = source.TotalPrint.IsLimitOn
        End With
        'ブラックプリント
        With .BwPrint
          .IsLimitOn = source.BwPrint.IsLimitOn
          .IsPrint = source.BwPrint.IsPrint
          .Limit = source.BwPrint.Limit
        End With
        'カラープリント
        With .ColorPrint
          .IsLimitOn = source.ColorPrint.IsLimitOn
          .IsPrint = source.ColorPrint.IsPrint
          .Limit = source.ColorPrint.Limit
        End With
        'ファイル送信許可
        With .ColorSend
          .IsSend = source.ColorSend.IsSend
        End With
        'ボックス追加制限
        With .BoxNumberLimit
          .IsLimitOn = source.BoxNumberLimit.IsLimitOn
          .Limit = source.BoxNumberLimit.Limit
          .LimitOn = source.BoxNumberLimit.LimitOn
          .LimitValue = source.BoxNumberLimit.LimitValue
        End With
        'コピー制限
        With .FunctionLimit
          ' The three print-related limits come from the two print flags. Color and black both on
          ' gives All, black only gives BlackOnly, color only gives All, and neither gives Off.
          ' For example, ColorPrint.IsPrint False with BwPrint.IsPrint True sets all three to
          ' BlackOnly.
          If source.ColorPrint.IsPrint AndAlso _
             source.BwPrint.IsPrint Then
            .EnableCopy2 = "All"
            .EnablePrintSend2 = "All"
            .EnablePrint2 = "All"
          ElseIf source.ColorPrint.IsPrint = False AndAlso _
                 source.BwPrint.IsPrint Then
            .EnableCopy2 = "BlackOnly"
            .EnablePrintSend2 = "BlackOnly"
            .EnablePrint2 = "BlackOnly"
          ElseIf source.ColorPrint.IsPrint AndAlso _
                 source.BwPrint.IsPrint = False Then
            .EnableCopy2 = "All"
            .EnablePrintSend2 = "All"
            .EnablePrint2 = "All"
          Else
            .EnableCopy2 = "Off"
            .EnablePrintSend2 = "Off"
            .EnablePrint2 = "Off"
          End If
          ' ColorSend.IsSend drives both fax send and scan. True gives All and False gives
          ' BlackOnly, so these two are never set to Off.
          If source.ColorSend.IsSend Then
            .EnableFaxSend2 = "All"
            .EnableScan2 = "All"
          Else
            .EnableFaxSend2 = "BlackOnly"
            .EnableScan2 = "BlackOnly"
          End If
        End With

        'カスタムボタンコピー
        With .CopyCustomPattern
          ' Both custom patterns are always disabled, whatever the source holds.
          .IsEnable = False
        End With
        With .ScanCustomPattern
          .IsEnable = False
        End With
      End With
      Return dest
    End Function

    ''' <summary>
    ''' タイプカウンター
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V612.Device.UserAuth.Parameter.CTypeCounter) As V612.Device.UserAuth.Parameter.CTypeCounter

      ' Follows the same create-or-fill pattern, and a created counter reaches the caller through
      ' the ByRef argument.
      If dest Is Nothing Then
        dest = New V612.Device.UserAuth.Parameter.CTypeCounter
      End If

      With dest
        '--------------------------------------------------------------------------------
        '値の設定
        '--------------------------------------------------------------------------------
        '要素の取得
        .CounterType = source.CounterType
        ' Type and count are copied unchanged, with no translation of the counter type value.
        .Count = source.Count
      End With
      Return dest
    End Function

    ''' <summary>
    ''' サイズカウンター
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V612.Device.UserAuth.Parameter.CSizeCounter) As V612.Device.UserAuth.Parameter.CSizeCounter

      If dest Is Nothing Then
        ' Follows the same create-or-fill pattern as the other part converters.
        dest = New V612.Device.UserAuth.Parameter.CSizeCounter
      End If

      With dest
        '--------------------------------------------------------------------------------
        '値の設定
        '--------------------------------------------------------------------------------
        .SizeCode = source.SizeCode
        .Count = source.Count
      End With
      Return dest
    End Function

  End Class
End Namespace
