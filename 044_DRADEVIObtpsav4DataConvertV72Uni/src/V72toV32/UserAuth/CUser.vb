' Converts user-authentication settings from the V7.2 data objects into their V3.2 counterparts.
' CreateCollection builds a new target collection item by item, while MoveCollection writes
' eligible source entries over existing modified slots of a target collection. Both go through
' ConvertItem, which hands the settings block to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. The app option passed along decides how the newer
' three-state function limits collapse into the target's on/off flags. Every method is Shared and
' the class holds no fields, so calls share no state.
#Region "using"
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV32.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2
Imports UnityObj = DRADEVIO.bt.psa.v4.DataObjectV72
Imports UnityObj32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports Unity = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

#End Region

Namespace V72toV32.UserAuth
  ''' <summary>
  ''' ユーザー認証設定情報クラス(UnityObject ←→ UnityObject[V3.2])
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CUser

#Region "メソッド"

#Region "CreateCollection"
    ''' <summary>
    ''' UnityObjectコレクション生成
    ''' </summary>
    ''' <param name="sourceList">変換元UnityObject用Collection</param>
    ''' <returns>変換先UnityObject</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As UnityObj32.Device.UserAuth.CUserInfoCollection

      ' The result keeps the source order, one converted entry per source entry, and is empty when
      ' the source collection is empty.
      Dim destList As New UnityObj32.Device.UserAuth.CUserInfoCollection

      For Each item As CUserInfo In sourceList
        ' Passing Nothing as the target makes ConvertItem create a fresh V3.2 object for each
        ' entry.
        destList.Add(ConvertItem(item, Nothing, oAppOption))
      Next item

      Return destList

    End Function
#End Region

#Region "MoveCollection"

    ''' <summary>
    ''' UnityObjectコレクション移送(Index指定)
    ''' </summary>
    ''' <param name="sourceList">移送元UnityObject用Collection</param>
    ''' <param name="destList">移送先UnityObject用Collection</param>
    ''' <param name="intStartIndex">移送先Index</param>
    ''' <returns>移送数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, _
                                 ByRef destList As UnityObj32.Device.UserAuth.CUserInfoCollection, _
                                 ByVal intStartIndex As Integer, _
                                 ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

      ' Positions in destList whose entries are marked Modified, grown one slot at a time; these
      ' are the only slots the source entries may overwrite.
      Dim intEditIndex() As Integer = Nothing
      Dim intEditIndexCount As Integer = 0
      ' Counts the source entries written so far; it doubles as the cursor into intEditIndex and
      ' as the return value.
      Dim intMoveItemCtr As Integer = 0

      With destList
        ' A start index past the last entry leaves the function with the Integer default of 0, so
        ' nothing is moved.
        If intStartIndex > .Count - 1 Then Exit Function
        ' Only entries from intStartIndex onward are considered. For example, with five entries, a
        ' start of 1 and entries 2 and 4 marked Modified, intEditIndex becomes {2, 4}.
        For intfor As Integer = intStartIndex To .Count - 1
          Select Case .Item(intfor).EditFlag
            Case UnityObj32.Device.Common.CEnumDefine.EEditFlag.Modified, UnityObj32.Device.Common.CEnumDefine.EEditFlag.Modified
              ' ReDim Preserve keeps the indexes already recorded while adding room for one more.
              ReDim Preserve intEditIndex(intEditIndexCount)
              intEditIndex(intEditIndexCount) = intfor
              intEditIndexCount += 1
              Exit Select
          End Select
        Next
        ' With no Modified slot found the function also returns 0 without touching destList.
        If intEditIndexCount <= 0 Then Exit Function

        For Each item As CUserInfo In sourceList
          Select Case item.EditFlag
            ' Only Appended, UnChanged or Registered source entries are moved; entries with any
            ' other edit flag are skipped and use no slot.
            Case Unity.CEnumDefine.EEditFlag.Appended, Unity.CEnumDefine.EEditFlag.UnChanged, Unity.CEnumDefine.EEditFlag.Registered
              ' Once every recorded slot is filled, the remaining source entries are ignored. In
              ' the example above, three eligible source entries fill slots 2 and 4, and the third
              ' is dropped.
              If intMoveItemCtr >= intEditIndexCount Then Exit For
              ' The existing target object is passed in, so ConvertItem fills it in place rather
              ' than replacing the collection entry.
              ConvertItem(item, destList(intEditIndex(intMoveItemCtr)), oAppOption)
              intMoveItemCtr += 1
          End Select
        Next
      End With

      ' The number of slots overwritten, which can be less than both the slot count and the
      ' eligible source count.
      Return intMoveItemCtr
    End Function

#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' UnityObject変換処理
    ''' </summary>
    ''' <param name="source">変換元UnityObject</param>
    ''' <param name="dest">変換先UnityObject</param>
    ''' <returns>変換先UnityObject</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As CUserInfo, _
                                       ByVal dest As UnityObj32.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As UnityObj32.Device.UserAuth.CUserInfo

      ' A missing source yields Nothing rather than an empty target, and in that case a supplied
      ' dest is left unchanged.
      If source Is Nothing Then Return Nothing

      '変換先Instance生成
      If dest Is Nothing Then dest = New UnityObj32.Device.UserAuth.CUserInfo

      ' The settings block is always rebuilt, because ConvertAuthUserSetting receives Nothing and
      ' returns a new object even when dest was supplied.
      With dest
        'COMMON
        '--ユーザー認証設定情報
        .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
        '--カードキー・カード情報
        If source.UserAuthData IsNot Nothing Then
          With .UserAuthData
            ' Card data is copied only for card authentication with a "Felica" or "Mifare" card;
            ' any other method or card type leaves the target's card fields as they were.
            Select Case source.UserAuthData.DeviceAuthMethod
              Case "CardAuth"

                Select Case source.UserAuthData.CardType
                  Case "Felica", "Mifare"
                    .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                    .AuthNo = source.UserAuthData.AuthNo
                    .AuthDataSize = source.UserAuthData.AuthDataSize
                    .AuthData = source.UserAuthData.AuthData
                    .CardType = source.UserAuthData.CardType
                    ' This line runs after AuthUserSetting was rebuilt, so the card data lands on
                    ' the new settings object, taken from the source settings rather than from
                    ' UserAuthData.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                End Select
            End Select

          End With
        End If
        '--カウンタコンテナ(FunctionCounter)
        If source.AuthCounter IsNot Nothing Then
          ' The counter container is always recreated rather than merged, so counts from a reused
          ' dest are replaced wholesale.
          .AuthCounter = New UnityObj32.Device.UserAuth.Parameter.CAuthCounter
          With .AuthCounter
            .AuthNo = source.AuthCounter.AuthNo
            .UserType = source.AuthCounter.UserType
            Dim intLoopCounter As Integer = 0

            ' Each of the five counter lists is rebuilt as a new collection and filled entry by
            ' entry in source order.
            .TotalCounterList = New UnityObj32.Device.UserAuth.Parameter.CTypeCounterCollection
            For intLoopCounter = 0 To source.AuthCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoopCounter), Nothing))
            Next
            .CopyCounterList = New UnityObj32.Device.UserAuth.Parameter.CTypeCounterCollection
            For intLoopCounter = 0 To source.AuthCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoopCounter), Nothing))
            Next
            .PrintCounterList = New UnityObj32.Device.UserAuth.Parameter.CTypeCounterCollection
            For intLoopCounter = 0 To source.AuthCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoopCounter), Nothing))
            Next
            .ScanFaxCounterList = New UnityObj32.Device.UserAuth.Parameter.CTypeCounterCollection
            For intLoopCounter = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoopCounter), Nothing))
            Next
            ' Size counters go through ConvertSizeCounter, whose entries carry a size code instead
            ' of a counter type.
            .TotalSizeCounterList = New UnityObj32.Device.UserAuth.Parameter.CSizeCounterCollection
            For intLoopCounter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoopCounter), Nothing))
            Next

          End With
        End If

        '参照権限設定
        With .AuthUserSetting.ReferLicence.ReferLevelSetting
          ' The refer level is copied onto the settings object just built by
          ' ConvertAuthUserSetting, which does not handle refer licences itself.
          .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
          .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
        End With

        '使用可能参照権限グループ
        With .AuthUserSetting.ReferLicence.ReferGroupSetting
          Dim refer As UnityObj32.Device.UserAuth.Parameter.CUserReferLicenceGroup
          ' Twenty groups are added with numbers "1" through "20" as strings, whatever the source
          ' holds; each call appends them to the list already present on the settings object.
          For termNo As Integer = 1 To 20
            refer = New UnityObj32.Device.UserAuth.Parameter.CUserReferLicenceGroup
            refer.ReferGroupNo = termNo.ToString
            .ReferGroupList.Add(refer)
          Next
        End With
        '--内部編集情報
        .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        ' The edit flag is mapped through CCommon.GetEditFlag, while the counter-clear request is
        ' copied as is.
        .IsExecuteCounterClear = source.IsExecuteCounterClear

      End With

      ' The same instance that was passed in is returned when dest was supplied, otherwise the new
      ' one.
      Return dest
    End Function

    ''' <summary>
    ''' UnityObject変換処理(CAuthUserSetting)
    ''' </summary>
    ''' <param name="source">変換元UnityObject</param>
    ''' <param name="dest">変換先UnityObject</param>
    ''' <returns>変換先UnityObject</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting, _
                                       ByRef dest As UnityObj32.Device.UserAuth.Parameter.CAuthUserSetting, _
                                       ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                As UnityObj32.Device.UserAuth.Parameter.CAuthUserSetting

      '変換先Instance生成
      If dest Is Nothing Then dest = New UnityObj32.Device.UserAuth.Parameter.CAuthUserSetting

      ' dest is ByRef, so when the caller passes a variable holding Nothing, that variable also
      ' receives the new settings object.
      With dest
        'COMMON
        '--ユーザー情報設定
        .AuthNo = source.AuthNo
        .UserType = source.UserType
        .Address = source.Address
        .UserName = source.UserName
        .OverWritePassword = source.OverWritePassword
        .Password = source.Password
        .TargetTrackType = source.TargetTrackType
        .TrackID = source.TrackID
        .TrackName = source.TrackName

        '--印刷枚数制限
        With .TotalPrint
          ' Each limit block below is read from the source without a Nothing check, so every one
          ' of them must exist on the source.
          .Limit = source.TotalPrint.Limit
          .IsLimitOn = source.TotalPrint.IsLimitOn
        End With
        '--白黒印刷設定
        With .BwPrint
          .IsLimitOn = source.BwPrint.IsLimitOn
          .IsPrint = source.BwPrint.IsPrint
          .Limit = source.BwPrint.Limit
        End With
        '--カラー印刷設定
        With .ColorPrint
          .IsLimitOn = source.ColorPrint.IsLimitOn
          .IsPrint = source.ColorPrint.IsPrint
          .Limit = source.ColorPrint.Limit
        End With
        '--カラー送信設定
        .ColorSend.IsSend = source.ColorSend.IsSend
        '--ファンクション使用制限設定
        With .FunctionLimit
          ' These plain copies are provisional: the next block overwrites five of the flags,
          ' leaving only IsEnableBox and IsEnableScanToUsb as copied.
          .IsEnablePrint = source.FunctionLimit.IsEnablePrint
          .IsEnableScan = source.FunctionLimit.IsEnableScan
          .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
          .IsEnableCopy = source.FunctionLimit.IsEnableCopy
          .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
          .IsEnableBox = source.FunctionLimit.IsEnableBox
          .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
        End With
        ' V10 で追加
        With source.FunctionLimit
          ' The text setting wins over the boolean copied above. "BlackOnly" maps to True only
          ' when the app option is True, "All" maps to True, and any other value, including an
          ' empty one, maps to False.
          If .EnablePrint2 = "BlackOnly" Then
              If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                  dest.FunctionLimit.IsEnablePrint = True
              Else
                  dest.FunctionLimit.IsEnablePrint = False

              End If
          ElseIf .EnablePrint2 = "All" Then
              dest.FunctionLimit.IsEnablePrint = True
          Else
                  ' 未設定含め禁止 .None
                  dest.FunctionLimit.IsEnablePrint = False
          End If

          ' Same mapping for print-send: for example, "BlackOnly" with the option False gives
          ' False even if the source boolean was True.
          If .EnablePrintSend2 = "BlackOnly" Then
                  If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                      dest.FunctionLimit.IsEnablePrintSend = True
                  Else
                      dest.FunctionLimit.IsEnablePrintSend = False

                  End If
          ElseIf .EnablePrintSend2 = "All" Then
                  dest.FunctionLimit.IsEnablePrintSend = True
          Else
                  ' 未設定含め禁止 .None
                  dest.FunctionLimit.IsEnablePrintSend = False
          End If

          ' Same three-way mapping for copy.
          If .EnableCopy2 = "BlackOnly" Then
                  If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                      dest.FunctionLimit.IsEnableCopy = True
                  Else
                      dest.FunctionLimit.IsEnableCopy = False

                  End If
          ElseIf .EnableCopy2 = "All" Then
                  dest.FunctionLimit.IsEnableCopy = True
          Else
                  dest.FunctionLimit.IsEnableCopy = False
          End If

          ' Same three-way mapping for scan.
          If .EnableScan2 = "BlackOnly" Then
                  If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                      dest.FunctionLimit.IsEnableScan = True
                  Else
                      dest.FunctionLimit.IsEnableScan = False

                  End If
          ElseIf .EnableScan2 = "All" Then
                  dest.FunctionLimit.IsEnableScan = True
          Else
                  dest.FunctionLimit.IsEnableScan = False
          End If

          ' Same three-way mapping for fax send.
          If .EnableFaxSend2 = "BlackOnly" Then
                  If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                      dest.FunctionLimit.IsEnableFaxSend = True
                  Else
                      dest.FunctionLimit.IsEnableFaxSend = False

                  End If
          ElseIf .EnableFaxSend2 = "All" Then
                  dest.FunctionLimit.IsEnableFaxSend = True
          Else
                  dest.FunctionLimit.IsEnableFaxSend = False
          End If

          ' These three assignments override the values copied from the source earlier, so the
          ' source's send and print permissions never reach the target.
          dest.ColorSend.IsSend = True        ' V10 変換で、ColorSend は常に True の動作

          dest.ColorPrint.IsPrint = True      ' V10 変換で、ColorPrint は常に True の動作
          dest.BwPrint.IsPrint = True         ' V10 変換で、BwPrint は常に True の動作
        End With

        '--ボックス制限設定
        With .BoxNumberLimit
          ' Both the boolean and the value form of the box limit are copied unchanged.
          .IsLimitOn = source.BoxNumberLimit.IsLimitOn
          .Limit = source.BoxNumberLimit.Limit
          .LimitOn = source.BoxNumberLimit.LimitOn
          .LimitValue = source.BoxNumberLimit.LimitValue
        End With

      End With

      ' The returned object and the ByRef dest are the same instance.
      Return dest
    End Function

    ''' <summary>
    ''' UnityObject変換処理(CTypeCounter)
    ''' </summary>
    ''' <param name="source">変換元UnityObject</param>
    ''' <param name="dest">変換先UnityObject</param>
    ''' <returns>変換先UnityObject</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As UnityObj.Device.UserAuth.Parameter.CTypeCounter, _
                                       ByRef dest As UnityObj32.Device.UserAuth.Parameter.CTypeCounter) _
                                                As UnityObj32.Device.UserAuth.Parameter.CTypeCounter
      '変換先Instance生成
      If dest Is Nothing Then dest = New UnityObj32.Device.UserAuth.Parameter.CTypeCounter

      ' The counter type and the count are copied unchanged; a supplied dest is overwritten in
      ' place.
      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With
      Return dest
    End Function
    ''' <summary>
    ''' UnityObject変換処理(CSizeCounter)
    ''' </summary>
    ''' <param name="source">変換元UnityObject</param>
    ''' <param name="dest">変換先UnityObject</param>
    ''' <returns>変換先UnityObject</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As UnityObj.Device.UserAuth.Parameter.CSizeCounter, _
                                       ByRef dest As UnityObj32.Device.UserAuth.Parameter.CSizeCounter) _
                                                As UnityObj32.Device.UserAuth.Parameter.CSizeCounter
      '変換先Instance生成
      If dest Is Nothing Then dest = New UnityObj32.Device.UserAuth.Parameter.CSizeCounter

      ' The size code and the count are copied unchanged; a supplied dest is overwritten in place.
      With dest
        .SizeCode = source.SizeCode
        .Count = source.Count
      End With
      Return dest
    End Function
#End Region

#End Region

  End Class

End Namespace
