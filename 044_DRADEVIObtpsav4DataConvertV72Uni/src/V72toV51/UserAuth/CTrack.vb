' Converts user-authentication track records from the V72 data model into the V51 model.
' CreateCollection builds a new V51 list by converting every source item, while MoveCollection
' overwrites V51 entries that are already marked Modified or Registered with changed V72 entries,
' pairing them in order. Both send each item through ConvertItem. ConvertItem passes the setting
' to ConvertTrackSetting and each counter to ConvertTypeCounter or ConvertSizeCounter.
' IsMonochrome and the application option together decide whether "All" function permissions are
' narrowed to "BlackOnly".
#Region " Option & Import "

Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV51.Common

Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports IF2 = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
#End Region

Namespace V72toV51.UserAuth

  ''' <summary>
  ''' Holds only Shared methods and no fields, so no state is kept between calls and the methods can
  ''' be called in any order.
  ''' </summary>
  Public Class CTrack


#Region "Public Method"

    ''' <summary>
    ''' Converts every element whatever its EditFlag, and passes Nothing as dest so each result is a
    ''' new object. A Nothing element in sourceList becomes a Nothing entry in the result, because
    ''' ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(sourceList As V72.Device.UserAuth.CTrackInfoCollection, _
                                            oAppOption As IF2.AppOption.CAppOption, _
                                            ByVal IsMonochrome As Boolean) As V51.Device.UserAuth.CTrackInfoCollection

      Dim destList As New V51.Device.UserAuth.CTrackInfoCollection

      Dim infoSource As V72.Device.UserAuth.CTrackInfo
      For Each infoSource In sourceList
        destList.Add(ConvertItem(infoSource, Nothing, oAppOption, IsMonochrome))
      Next

      Return destList

    End Function

    '''' <summary>TrackCollectionをMoveする</summary>
    Public Shared Function MoveCollection(sourceList As V72.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As V51.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As IF2.AppOption.CAppOption, _
                                          ByVal IsMonochrome As Boolean) As Integer

      Dim length As Integer = 0
      Dim index As Integer = 0
      ' Stores the destList positions that may be overwritten, in ascending order. It grows by one
      ' slot per match through ReDim Preserve.
      Dim arrIndex() As Integer = Nothing
      Dim arrCount As Integer = 0
      Dim itemCount As Integer = 0

      ' Returns 0 and changes nothing when intStartIndex is past the last index of destList.
      If intStartIndex >= destList.Count Then Return 0

      '変更位置を取得
      For index = intStartIndex To destList.Count - 1
        Select Case destList(index).EditFlag
          Case V51.Device.Common.CEnumDefine.EEditFlag.Modified, _
               V51.Device.Common.CEnumDefine.EEditFlag.Registered

            ' Example: destList has 5 entries, intStartIndex is 1, and entries 1 and 3 are
            ' Modified or Registered. This gives arrIndex = {1, 3} and arrCount = 2.
            ReDim Preserve arrIndex(arrCount)
            arrIndex(arrCount) = index
            arrCount = arrCount + 1
          Case Else
            Continue For
        End Select
      Next

      ' With no writable slot, the method returns before reading sourceList.
      If arrCount <= 0 Then Return 0

      Dim infoSource As V72.Device.UserAuth.CTrackInfo
      '変更情報を移動
      For Each infoSource In sourceList
        Select Case infoSource.EditFlag
          Case V72.Device.Common.CEnumDefine.EEditFlag.Appended, _
               V72.Device.Common.CEnumDefine.EEditFlag.Modified, _
               V72.Device.Common.CEnumDefine.EEditFlag.Registered

            ' Once every slot has been filled, the remaining source entries are not moved.
            If itemCount >= arrCount Then Exit For
            ' Continuing the example, the first two Appended/Modified/Registered source entries
            ' overwrite destList(1) and destList(3). A third is never converted, and the method
            ' returns 2. The existing V51 object is filled in place, so its position in destList
            ' stays the same. Its TrackSetting, EditFlag and, when the source has one, its
            ' TrackCounter are replaced.
            ConvertItem(infoSource, destList(arrIndex(itemCount)), oAppOption, IsMonochrome)
            itemCount = itemCount + 1
          Case Else
            Continue For
        End Select
      Next

      ' Number of destList entries actually overwritten. It is never more than arrCount, and it is
      ' smaller when the source has fewer changed entries.
      Return itemCount

    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source. Otherwise it fills dest, creating dest when it is
    ''' Nothing. When source.TrackCounter is Nothing, dest.TrackCounter is left as it was, so a
    ''' reused dest keeps its old counters.
    ''' </summary>
    Public Shared Function ConvertItem(source As V72.Device.UserAuth.CTrackInfo,
                                       dest As V51.Device.UserAuth.CTrackInfo,
                                       oAppOption As IF2.AppOption.CAppOption,
                                       ByVal IsMonochrome As Boolean) As V51.Device.UserAuth.CTrackInfo
      If source Is Nothing Then
        Return Nothing
      End If

      If dest Is Nothing Then
        dest = New V51.Device.UserAuth.CTrackInfo
      End If

      With dest
        ' Passing Nothing makes ConvertTrackSetting allocate a new setting, so a reused dest never
        ' keeps its previous TrackSetting object.
        .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

        If source.TrackCounter Is Nothing = False Then
          .TrackCounter = New V51.Device.UserAuth.Parameter.CTrackCounter
          With .TrackCounter
            .TrackID = source.TrackCounter.TrackID
            .TrackType = source.TrackCounter.TrackType
            Dim index As Integer = 0
            ' Each counter list starts empty and is rebuilt element by element, so a reused dest
            ' gets no leftover counters. The source lists are read without a Nothing check.
            .TotalCounterList = New V51.Device.UserAuth.Parameter.CTypeCounterCollection
            For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
              ' The literal Nothing given to the ByRef parameter makes ConvertTypeCounter create a
              ' new V51 counter for every element.
              .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))  '参照渡し
            Next
            .CopyCounterList = New V51.Device.UserAuth.Parameter.CTypeCounterCollection
            For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
            Next
            .PrintCounterList = New V51.Device.UserAuth.Parameter.CTypeCounterCollection
            For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
            Next
            .ScanFaxCounterList = New V51.Device.UserAuth.Parameter.CTypeCounterCollection
            For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
            Next
            .TotalSizeCounterList = New V51.Device.UserAuth.Parameter.CSizeCounterCollection
            For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
            Next
          End With
        End If
        ' The edit flag is mapped between the two enum types by CCommon.GetEditFlag instead of
        ' being assigned directly.
        .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        .IsExecuteCounterClear = source.IsExecuteCounterClear
      End With

      Return dest

    End Function

    ''' <summary>
    ''' ユーザー認証部門設定の変換を行う
    ''' </summary>
    Public Shared Function ConvertTrackSetting(source As V72.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As V51.Device.UserAuth.Parameter.CTrackSetting,
                                               oAppOption As IF2.AppOption.CAppOption,
                                               ByVal IsMonochrome As Boolean) As V51.Device.UserAuth.Parameter.CTrackSetting
      ' The source is not checked for Nothing. Because dest is ByRef, a newly created setting is
      ' also written back to the caller's variable. Nested members such as TotalPrint, BwPrint and
      ' FunctionLimit are written into, not replaced, so dest must already hold them.
      If dest Is Nothing Then
        dest = New V51.Device.UserAuth.Parameter.CTrackSetting
      End If

      With dest
        .TrackID = source.TrackID
        .TrackType = source.TrackType
        .TrackName = source.TrackName
        .TrackInfo = source.TrackInfo
        .EnableTrackPassword = source.EnableTrackPassword
        .TrackPassword = source.TrackPassword
        .AccountStop = source.AccountStop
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
        .ColorSend.IsSend = source.ColorSend.IsSend

        With .BoxNumberLimit
          .IsLimitOn = source.BoxNumberLimit.IsLimitOn
          .Limit = source.BoxNumberLimit.Limit
          .LimitOn = source.BoxNumberLimit.LimitOn
          .LimitValue = source.BoxNumberLimit.LimitValue
        End With
        '2017.12.07 source.Functionlimit.~ 別表記に変更
        With .FunctionLimit
          .IsEnableBox = source.FunctionLimit.IsEnableBox
          .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
          .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
          .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
          .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
          .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
          .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

          'SpecialFunction：Mono機・指定なしに変換はTureIsColorが指定なしの場合は"BlackOnly"に変更する。
          'SpecialFunction：Color機はコンバート値の加工を行わない。
          If IsMonochrome = True AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
            If source.FunctionLimit.EnableCopy2 = "All" Then
              .EnableCopy2 = "BlackOnly"
            Else
              .EnableCopy2 = source.FunctionLimit.EnableCopy2
            End If

            If source.FunctionLimit.EnablePrint2 = "All" Then
              .EnablePrint2 = "BlackOnly"
            Else
              .EnablePrint2 = source.FunctionLimit.EnablePrint2
            End If

            If source.FunctionLimit.EnablePrintSend2 = "All" Then
              .EnablePrintSend2 = "BlackOnly"
            Else
              .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
            End If
          Else
            .EnableCopy2 = source.FunctionLimit.EnableCopy2
            .EnablePrint2 = source.FunctionLimit.EnablePrint2
            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

          End If

        End With


      End With
      'V51以前がカラー、白黒共用モデルのため白黒設定を勝手に追加しない
      dest.ColorPrint.IsPrint = True
      ' These assignments come after the With block, so they override the IsPrint and IsSend
      ' values copied from the source above.
      dest.BwPrint.IsPrint = True
      dest.ColorSend.IsSend = True

      Return dest
    End Function

    ''' <summary>
    ''' カウンタータイプカウンター設定の変換を行う
    ''' </summary>
    Public Shared Function ConvertTypeCounter(source As V72.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As V51.Device.UserAuth.Parameter.CTypeCounter) As V51.Device.UserAuth.Parameter.CTypeCounter
      ' Creates dest when the caller passes Nothing and also hands it back through the ByRef
      ' parameter. Only CounterType and Count are copied, and source is not checked for Nothing.
      If dest Is Nothing Then
        dest = New V51.Device.UserAuth.Parameter.CTypeCounter
      End If

      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With

      Return dest
    End Function

    ''' <summary>
    ''' カウンターサイズカウンター設定の変換を行う
    ''' </summary>
    Public Shared Function ConvertSizeCounter(source As V72.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As V51.Device.UserAuth.Parameter.CSizeCounter) As V51.Device.UserAuth.Parameter.CSizeCounter
      ' Works like ConvertTypeCounter for size counters, copying SizeCode and Count into dest and
      ' creating it when it is Nothing.
      If dest Is Nothing Then
        dest = New V51.Device.UserAuth.Parameter.CSizeCounter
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
