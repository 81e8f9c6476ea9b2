' Converts user-authentication track records from the V71 data model to the V74 model.
' CreateCollection builds a new V74 collection from every V71 item, while MoveCollection writes
' V71 items into existing V74 entries marked Modified, from a given index onward. Both rely on
' ConvertItem. ConvertItem replaces the track setting through ConvertTrackSetting and, when the
' source has counters, rebuilds the five counter lists through ConvertTypeCounter and
' ConvertSizeCounter. IsMonochrome is passed down unchanged and only alters results inside
' ConvertTrackSetting.
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V71toV74.UserAuth

  ''' <summary>
  ''' Every member is Shared and the class keeps no fields, so each call depends only on its
  ''' arguments.
  ''' </summary>
  Public Class CTrack

    ''' <summary>
    ''' トラック情報_コレクションの作成
    ''' </summary>
    ''' <param name="sourceList">v71トラック情報_コレクション</param>
    ''' <param name="IsMonochrome">ID2KIT判定(True:MFP IDKIT対応機種)</param>
    ''' <returns>v74CTrackInfoCollection</returns>
    Public Shared Function CreateCollection( _
      ByVal sourceList As V71.Device.UserAuth.CTrackInfoCollection, _
      ByVal IsMonochrome As Boolean _
    ) As V74.Device.UserAuth.CTrackInfoCollection

      ' One output entry per input entry, in the enumeration order of sourceList. An empty source
      ' gives an empty collection, and a Nothing source item is added as a Nothing entry because
      ' ConvertItem returns Nothing for it.
      Dim destList As New DataObjectV74.Device.UserAuth.CTrackInfoCollection
      For Each item As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
        'カウンタ情報_コレクションからv74トラック情報_コレクションへ変換
        destList.Add(ConvertItem(item, Nothing, IsMonochrome))
      Next

      Return destList

    End Function

    ''' <summary>
    ''' トラック情報_コレクションの移送
    ''' </summary>
    ''' <param name="sourceList">v71トラック情報_コレクション</param>
    ''' <param name="destList">v74トラック情報_コレクション</param>
    ''' <param name="intStartIndex">v74トラック情報_コレクションの中の参照始まり</param>
    ''' <param name="IsMonochrome">ID2KIT判定(True:MFP IDKIT対応機種)</param>
    ''' <returns>変換数</returns>
    Public Shared Function MoveCollection( _
      ByVal sourceList As V71.Device.UserAuth.CTrackInfoCollection, _
      ByRef destList As V74.Device.UserAuth.CTrackInfoCollection, _
      ByVal intStartIndex As Integer, _
      ByVal IsMonochrome As Boolean _
    ) As Integer

      ' inte holds the destination indexes that may be overwritten and loopCount says how many
      ' there are; sIndex is both the next slot to fill and the count returned.
      Dim inte() As Integer = Nothing
      Dim loopCount As Integer = 0
      Dim sIndex As Integer = 0

      'V71→V74では、方向と開始位置は同じ
      With destList
        ' Nothing is written and 0 is returned when intStartIndex is past the last index.
        If (intStartIndex <= CInt(.Count - 1)) Then
          'コマンドバッファのカウンタの初期化で必要
          For i As Integer = intStartIndex To .Count - 1
            ' Only destination entries whose EditFlag is Modified become targets; entries with any
            ' other flag are skipped.
            Select Case .Item(i).EditFlag
              Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified _
                , DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                ' The array grows by one per match. For example, with Count 5, intStartIndex 2 and
                ' entries 2 and 4 Modified, inte becomes {2, 4} and loopCount 2.
                ReDim Preserve inte(loopCount)
                inte(loopCount) = i
                loopCount += 1
              Case Else
            End Select
          Next

          'この情報に必要なモジュールで、リストボックスに表示されているものから取得    
          If (0 < loopCount) Then
            ' The n-th V71 item flagged Registered, Appended or Deleted is written into the entry
            ' at inte(n); items with other flags use up no slot.
            For Each item As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
              Select Case item.EditFlag
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered _
                    , DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended _
                    , DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                  'カウンタ情報_コレクションからv74トラック情報_コレクションへ変換
                  If sIndex >= loopCount Then Exit For
                  ' The existing element is handed to ConvertItem as dest and filled there; the
                  ' returned object is not stored. In the example, if three source items qualify,
                  ' they fill entries 2 and 4, and the third stops at the sIndex >= loopCount
                  ' check.
                  ConvertItem(item, .Item(inte(sIndex)), IsMonochrome)
                  sIndex += 1
                Case Else
              End Select
            Next
          End If
        End If
      End With

      ' Returns the number of entries overwritten, the smaller of the qualifying source count and
      ' loopCount, or 0 when no Modified entry lies at or after intStartIndex.
      Return sIndex

    End Function
    ''' <summary>
    ''' トラック情報の変換
    ''' </summary>
    ''' <param name="source">v71トラック情報</param>
    ''' <param name="dest">v74トラック情報</param>
    ''' <param name="IsMonochrome">ID2KIT判定(True:MFP IDKIT対応機種)</param>
    ''' <returns>v74トラック情報</returns>
    ''' <remarks>
    ''' <para>[変 換]v71トラック情報 → v74 トラック情報</para>
    ''' </remarks>
    Public Shared Function ConvertItem( _
    ByVal source As V71.Device.UserAuth.CTrackInfo, _
    ByVal dest As DataObjectV74.Device.UserAuth.CTrackInfo, _
    ByVal IsMonochrome As Boolean _
    ) As DataObjectV74.Device.UserAuth.CTrackInfo

      ' A Nothing source returns Nothing and leaves any supplied dest untouched.
      If source Is Nothing Then
        Return Nothing
      End If

      ' When dest is supplied, as MoveCollection does, its fields below are overwritten in place
      ' instead of a new item being built.
      If dest Is Nothing Then
        dest = New DataObjectV74.Device.UserAuth.CTrackInfo
      End If

      ' TrackSetting is always replaced by a freshly built object, because Nothing is passed as
      ' its dest, so an existing destination's settings are not merged.
      With dest
        '***************************************************
        'トラック設定情報(ITrackSetting)
        '***************************************************
        .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

        ''' <summary> トラックカウンタ情報 </summary>
        If (Not source.TrackCounter Is Nothing) Then
          ' If the source has no TrackCounter this block is skipped and dest keeps whatever
          ' TrackCounter it had. Otherwise a new counter object replaces it entirely.
          .TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter
          With .TrackCounter
            ''' <summary>トラックID</summary>
            .TrackID = source.TrackCounter.TrackID
            ''' <summary>トラック種別</summary>
            .TrackType = source.TrackCounter.TrackType
            '--------------------------------------------------
            '合計枚数カウンタ
            '--------------------------------------------------
            Dim i As Integer = 0
            ''' <summary>カウンタリスト</summary>
            .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
            ' Each list is rebuilt element by element in source order, so every V74 list matches
            ' its V71 list in count and ordering; an empty list stays empty.
            For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
            Next
            'コピーカウンタ
            ''' <summary>コピーカウンタ</summary>
            .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
            Next
            'プリントカウンタ
            ''' <summary>プリントカウンタ</summary>
            .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
            Next
            'スキャン/Faxカウンタ
            ''' <summary>スキャン/Faxカウンタ</summary>
            .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
            Next
            '合計サイズカウンタ
            ''' <summary>合計サイズカウンタ</summary>
            .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
            ' Size counters go through ConvertSizeCounter, which carries the size code instead of
            ' a counter type.
            For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
            Next
          End With
        End If

        '***************************************************
        'その他情報
        '***************************************************
        ''' <summary>コレクション内アイテムの編集フラグ</summary>
        .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        ''' <summary>カウンタクリア実行</summary>
        .IsExecuteCounterClear = source.IsExecuteCounterClear

      End With

      ' When dest was supplied, this is the same instance the caller passed in.
      Return dest

    End Function


    ''' <summary>
    ''' トラック設定情報の変換
    ''' </summary>
    ''' <param name="source">v71トラック設定情報</param>
    ''' <param name="dest">v74トラック設定情報</param>
    ''' <param name="IsMonochrome">ID2KIT判定(True:MFP IDKIT対応機種)</param>
    ''' <returns>v74トラック設定情報</returns>
    ''' <remarks>
    ''' <para>[変 換]v71トラック設定情報 → v74トラック設定情報</para>
    ''' </remarks>
    Public Shared Function ConvertTrackSetting( _
      ByVal source As V71.Device.UserAuth.Parameter.CTrackSetting, _
      ByRef dest As V74.Device.UserAuth.Parameter.CTrackSetting, _
      ByVal IsMonochrome As Boolean _
    ) As V74.Device.UserAuth.Parameter.CTrackSetting

      ' dest is ByRef, so a caller's Nothing variable would receive the new object. The callers
      ' here pass the literal Nothing and use the return value.
      If dest Is Nothing Then
        dest = New V74.Device.UserAuth.Parameter.CTrackSetting
      End If

      ' The nested objects (TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit,
      ' FunctionLimit) are the ones dest already holds. They are filled member by member, not
      ' replaced; ColorSend gets only IsSend.
      With dest

        ''' <summary>トラックID</summary>
        .TrackID = source.TrackID
        ''' <summary>トラック種別</summary>
        .TrackType = source.TrackType
        ''' <summary>トラック名称</summary>
        .TrackName = source.TrackName
        ''' <summary>トラック情報</summary>
        .TrackInfo = source.TrackInfo
        ''' <summary>トラックパスワード有無</summary>
        .EnableTrackPassword = source.EnableTrackPassword
        ''' <summary>トラックパスワード</summary>
        .TrackPassword = source.TrackPassword
        ''' <summary>アカウント停止</summary>
        .AccountStop = source.AccountStop

        '合計枚数上限
        With .TotalPrint
          .Limit = source.TotalPrint.Limit
          .IsLimitOn = source.TotalPrint.IsLimitOn
        End With
        '白黒プリント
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

        'Color送信                
        .ColorSend.IsSend = source.ColorSend.IsSend
        'ボックス登録可能数
        With .BoxNumberLimit
          .IsLimitOn = source.BoxNumberLimit.IsLimitOn
          .Limit = source.BoxNumberLimit.Limit
          .LimitOn = source.BoxNumberLimit.LimitOn
          .LimitValue = source.BoxNumberLimit.LimitValue
        End With

        '機能制限
        With .FunctionLimit
          .IsEnableBox = source.FunctionLimit.IsEnableBox
          .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
          .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
          .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
          .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
          .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
          .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
          .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
          .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
          ' IsMonochrome affects only the copy, print and print-send permissions. When it is False
          ' they are copied unchanged. When it is True, a "BlackOnly" value becomes "All" and any
          ' other value is copied, so EnableCopy2 "BlackOnly" yields "All".
          If (IsMonochrome = False) Then
            .EnableCopy2 = source.FunctionLimit.EnableCopy2
            .EnablePrint2 = source.FunctionLimit.EnablePrint2
            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
          Else
            '「コピー可能、黒のみ」の場合はデフォルトに置き換える
            If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
              .EnableCopy2 = "All"
            Else
              .EnableCopy2 = source.FunctionLimit.EnableCopy2
            End If
            '「プリント可能、黒のみ」の場合はデフォルトに置き換える
            If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
              .EnablePrint2 = "All"
            Else
              .EnablePrint2 = source.FunctionLimit.EnablePrint2
            End If
            '「プリント送信可能、黒のみ」の場合はデフォルトに置き換える
            If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
              .EnablePrintSend2 = "All"
            Else
              .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
            End If
          End If
          ' Scan and fax-send permissions are copied the same way whatever IsMonochrome is.
          .EnableScan2 = source.FunctionLimit.EnableScan2
          .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
        End With

      End With

      Return dest

    End Function
    ''' <summary>
    ''' カウンタ情報の変換
    ''' </summary>
    ''' <param name="source">v71カウンタ情報</param>
    ''' <param name="dest">v74カウンタ情報</param>
    ''' <returns>v74カウンタ情報</returns>
    ''' <remarks>
    ''' <para>[変 換]v71 タイプ別カウンタ → v74 タイプ別カウンタ</para>
    ''' </remarks>
    Public Shared Function ConvertTypeCounter( _
    ByVal source As V71.Device.UserAuth.Parameter.CTypeCounter, _
    ByRef dest As V74.Device.UserAuth.Parameter.CTypeCounter _
    ) As V74.Device.UserAuth.Parameter.CTypeCounter

      ' ConvertItem always passes Nothing here, so every V71 type counter gets a new V74 object.
      If dest Is Nothing Then
        dest = New V74.Device.UserAuth.Parameter.CTypeCounter
      End If

      ' Only CounterType and Count are carried across, with no conversion of either value.
      With dest
        ''' <summary>カウンタ種別</summary>
        .CounterType = source.CounterType
        ''' <summary>枚数</summary>
        .Count = source.Count
      End With

      Return dest

    End Function

    ''' <summary>
    ''' カウンタ情報の変換
    ''' </summary>
    ''' <param name="source">v71カウンタ情報</param>
    ''' <param name="dest">v74カウンタ情報</param>
    ''' <returns>v74カウンタ情報</returns>
    ''' <remarks>
    ''' <para>[変 換]v71 サイズ別カウンタ → v74 サイズ別カウンタ</para>
    ''' </remarks>
    Public Shared Function ConvertSizeCounter( _
    ByVal source As V71.Device.UserAuth.Parameter.CSizeCounter, _
    ByRef dest As V74.Device.UserAuth.Parameter.CSizeCounter _
    ) As V74.Device.UserAuth.Parameter.CSizeCounter

      ' As with type counters, ConvertItem passes Nothing, so each V71 size counter yields a new
      ' V74 object holding SizeCode and Count.
      If dest Is Nothing Then
        dest = New V74.Device.UserAuth.Parameter.CSizeCounter
      End If

      With dest
        ''' <summary>用紙コード</summary>
        .SizeCode = source.SizeCode
        ''' <summary>枚数</summary>
        .Count = source.Count
      End With

      Return dest

    End Function

  End Class

End Namespace
