' Converts user-authorization track data from the V61 device objects into their V65 counterparts.
' CreateCollection builds a new V65 collection from every source item, while MoveCollection writes
' source items into slots of an existing V65 collection. Both go through ConvertItem, which
' delegates the track settings to ConvertTrackSetting and rebuilds each counter list through
' ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed down unchanged to
' ConvertTrackSetting, where it rewrites "BlackOnly" function limits to "All".
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V61toV65.Common
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61.Device
Imports V65 = DRADEVIO.bt.psa.v4.DataObjectV65.Device

Namespace V61toV65.UserAuth
  Public Class CTrack

    ''' <summary>
    '''Track制限情報コレクションを作成する 
    ''' </summary>
    ''' <param name="sourceList">元データ</param>
    ''' <returns>作成したコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As V61.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As V65.UserAuth.CTrackInfoCollection

      ' Every source item is converted whatever its EditFlag, and each gets a fresh V65 object
      ' because Nothing is passed as the destination.
      Dim retObj As New V65.UserAuth.CTrackInfoCollection
      Dim srcObj As V61.UserAuth.CTrackInfo
      Dim dstObj As V65.UserAuth.CTrackInfo

      For Each srcObj In sourceList
        dstObj = ConvertItem(srcObj, Nothing, IsMonochrome)
        retObj.Add(dstObj)
      Next

      Return retObj

    End Function

    ''' <summary>
    ''' Track制限情報コレクション情報の移し替え
    ''' </summary>
    ''' <param name="sourceList">元データ</param>
    ''' <param name="destList">変換先データ</param>
    ''' <param name="intStartIndex">先頭インデクス</param>
    ''' <returns>移し変えした個数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As V61.UserAuth.CTrackInfoCollection, _
                                         ByRef destList As V65.UserAuth.CTrackInfoCollection, _
                                         ByVal intStartIndex As Integer, _
                                         ByVal IsMonochrome As Boolean) As Integer

      Dim loopcnt As Integer
      ' Holds the destination indexes that may be overwritten, in ascending order; it stays
      ' Nothing when no slot qualifies.
      Dim intControlID() As Integer = Nothing
      Dim intGetCount As Integer = 0
      Dim intSetCount As Integer = 0
      Dim srcObj As V61.UserAuth.CTrackInfo

      With destList

        ''変換先のインデクス位置確認
        If (intStartIndex < .Count) Then

          For loopcnt = intStartIndex To .Count - 1
            '編集フラグ判定
            Select Case .Item(loopcnt).EditFlag
              ' These two empty Case branches leave the Select and reach the index recording
              ' below; every other flag skips the slot.
              Case V65.Common.CEnumDefine.EEditFlag.Appended
              Case V65.Common.CEnumDefine.EEditFlag.Modified

              Case Else
                Continue For
            End Select

            '格納する配列を１つ広げる
            ReDim Preserve intControlID(intGetCount)
            intControlID(intGetCount) = loopcnt

            'カウンタインクリメント
            intGetCount += 1

          Next

          ''移し変えるデータがあるか確認
          If intGetCount > 0 Then
            ''移し変えるデータあり
            ' Loop
            For Each srcObj In sourceList
              '編集フラグ判定
              Select Case srcObj.EditFlag
                ' The source accepts Registered items as well, while destination slots must be
                ' Appended or Modified. For example, with destination flags from intStartIndex 2
                ' of Appended, Registered, Modified, the slots are {2, 4}. Three qualifying source
                ' items would fill slots 2 and 4, the third would be skipped, and the function
                ' would return 2.
                Case V61.Common.CEnumDefine.EEditFlag.Registered _
                  , V61.Common.CEnumDefine.EEditFlag.Appended _
                  , V61.Common.CEnumDefine.EEditFlag.Modified

                  ' The returned object is discarded, so the conversion takes effect through the
                  ' existing destination item at the next recorded index.
                  ConvertItem(srcObj, .Item(intControlID(intSetCount)), IsMonochrome)

                  intSetCount += 1
                  ' Stops once every recorded slot is filled, which keeps intControlID from being
                  ' indexed past its end.
                  If intSetCount >= intGetCount Then Exit For
              End Select
            Next srcObj
          End If
        End If
      End With

      ' Returns the number of slots actually overwritten. This can be less than intGetCount if the
      ' source runs out of qualifying items.
      Return intSetCount

    End Function

    ''' <summary>
    ''' Track制限クラス情報移し変え
    ''' </summary>
    ''' <param name="source">元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V61.UserAuth.CTrackInfo, _
                                       ByVal dest As V65.UserAuth.CTrackInfo, _
                                       ByVal IsMonochrome As Boolean _
                                       ) As V65.UserAuth.CTrackInfo

      Dim inI As Integer

      '返却値作成
      If source Is Nothing Then Return Nothing
      ' When a dest is supplied, its TrackSetting is always replaced with a newly built object.
      If dest Is Nothing Then dest = New V65.UserAuth.CTrackInfo

      With dest

        'Track設定
        .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

        'Trackカウンター
        If (Not (source.TrackCounter Is Nothing)) Then
          ' A new counter object replaces any existing one only when the source has counters.
          ' Otherwise dest keeps whatever TrackCounter it already held.
          .TrackCounter = New V65.UserAuth.Parameter.CTrackCounter
          With .TrackCounter
            .TrackID = source.TrackCounter.TrackID '2013/1/21 追加
            .TrackType = source.TrackCounter.TrackType '2013/7/19 追加

            'Out分typeカウンタ
            inI = 0
            ' Each list is rebuilt from scratch, so the destination counts match the source lists
            ' exactly, even when they are empty.
            .TotalCounterList = New V65.UserAuth.Parameter.CTypeCounterCollection
            For inI = 0 To source.TrackCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(inI), Nothing))
            Next

            'Copyカウンタ
            .CopyCounterList = New V65.UserAuth.Parameter.CTypeCounterCollection
            For inI = 0 To source.TrackCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(inI), Nothing))
            Next

            'Printカウンタ
            .PrintCounterList = New V65.UserAuth.Parameter.CTypeCounterCollection
            For inI = 0 To source.TrackCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(inI), Nothing))
            Next

            'Scan/Faxカウンタ
            .ScanFaxCounterList = New V65.UserAuth.Parameter.CTypeCounterCollection
            For inI = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(inI), Nothing))
            Next

            'Size分カウンタ
            .TotalSizeCounterList = New V65.UserAuth.Parameter.CSizeCounterCollection
            For inI = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(inI), Nothing))
            Next
          End With
        End If

        '編集情報
        .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        ' The edit state is mapped through CCommon.GetEditFlag rather than copied, because the V61
        ' and V65 flag enums are distinct types.
        .IsExecuteCounterClear = source.IsExecuteCounterClear

      End With

      Return dest

    End Function

    ''' <summary>
    ''' Track設定のコピー
    ''' </summary>
    ''' <param name="source">元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Shared Function ConvertTrackSetting(ByVal source As V61.UserAuth.Parameter.CTrackSetting, _
                                        ByRef dest As V65.UserAuth.Parameter.CTrackSetting, _
                                        ByVal IsMonochrome As Boolean) As V65.UserAuth.Parameter.CTrackSetting

      ''返却値作成
      If dest Is Nothing Then dest = New V65.UserAuth.Parameter.CTrackSetting

      ' The source is not checked for Nothing, so a source without TrackSetting fails here.
      With dest
        'Track共通
        .TrackID = source.TrackID
        .TrackType = source.TrackType
        .TrackName = source.TrackName
        .TrackInfo = source.TrackInfo
        .EnableTrackPassword = source.EnableTrackPassword
        .TrackPassword = source.TrackPassword

        'Track制限内容
        .AccountStop = source.AccountStop

        ' Writes into sub-objects that dest already holds instead of assigning new ones, so
        ' TotalPrint and the other groups must be non-Nothing on dest.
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
          .IsEnableBox = source.FunctionLimit.IsEnableBox
          .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
          .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
          .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
          .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
          .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
          .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead            'TASK #9571 Proxy対応　MFC
          .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload      'TASK #9571 Proxy対応　MFC
          .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload      'TASK #9571 Proxy対応　MFC
          'V6.2(カラーモデル)機能制限追加分(Black Only優先度) Add 2013/06/05
          If (IsMonochrome = False) Then
            .EnableCopy2 = source.FunctionLimit.EnableCopy2
            .EnablePrint2 = source.FunctionLimit.EnablePrint2
            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
          Else
            ' On a monochrome device, a "BlackOnly" setting becomes "All"; for example, an
            ' EnableCopy2 of "BlackOnly" is stored as "All". Any other value, including a colour
            ' restriction, is copied as is. The same rule applies to EnablePrint2 and
            ' EnablePrintSend2.
            If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then .EnableCopy2 = "All" Else .EnableCopy2 = source.FunctionLimit.EnableCopy2
            If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then .EnablePrint2 = "All" Else .EnablePrint2 = source.FunctionLimit.EnablePrint2
            If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then .EnablePrintSend2 = "All" Else .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
          End If
          'V6.2(カラーモデル)機能制限追加分(Black Only優先度) Add 2013/06/05
          'v.61フィールド
          .EnableScan2 = source.FunctionLimit.EnableScan2
          ' Scan and fax-send limits are copied unchanged, whatever the IsMonochrome value.
          .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

        End With

      End With

      Return dest

    End Function

    ''' <summary>
    ''' タイプ用カウンタクラスコピー
    ''' </summary>
    ''' <param name="source">元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Shared Function ConvertTypeCounter(ByVal source As V61.UserAuth.Parameter.CTypeCounter, _
                                       ByRef dest As V65.UserAuth.Parameter.CTypeCounter) As V65.UserAuth.Parameter.CTypeCounter

      ''返却値作成
      If dest Is Nothing Then dest = New V65.UserAuth.Parameter.CTypeCounter

      ' Copies only the type and the count. Source must not be Nothing, and dest is ByRef, so a
      ' caller's Nothing variable receives the new object.
      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With

      Return dest

    End Function

    ''' <summary>
    ''' サイズ用カウンタクラスコピー
    ''' </summary>
    ''' <param name="source">元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Shared Function ConvertSizeCounter(ByVal source As V61.UserAuth.Parameter.CSizeCounter, _
                                       ByRef dest As V65.UserAuth.Parameter.CSizeCounter) As V65.UserAuth.Parameter.CSizeCounter

      ''返却値作成
      If dest Is Nothing Then dest = New V65.UserAuth.Parameter.CSizeCounter

      ' Copies the size code and the count. As with ConvertTypeCounter, source must not be
      ' Nothing.
      With dest
        .SizeCode = source.SizeCode
        .Count = source.Count
      End With

      Return dest

    End Function

  End Class
End Namespace
