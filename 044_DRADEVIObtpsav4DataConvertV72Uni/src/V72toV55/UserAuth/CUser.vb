' Converts V72 user records (login settings, card authentication data, usage counters and
' refer-licence settings) into V55 user objects. CreateCollection builds a new destination list
' for the command path. MoveCollection instead writes sources into existing destination slots
' whose EditFlag is Registered, starting at a given index. Both route the items they convert
' through ConvertItem, which hands the login settings to ConvertAuthUserSetting and each counter
' entry to ConvertTypeCounter or ConvertSizeCounter. The app option object is used only by the
' function-limit conversion inside ConvertAuthUserSetting.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV55.Common
Imports Maps = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports MapsEnum = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine

Namespace V72toV55.UserAuth
  Public Class CUser

#Region "【メソッド】コレクションの変換"
    ''' <summary>
    ''' コレクションの変換（Command用）
    ''' </summary>
    ''' <param name="sourceList">変換対象のコレクション</param>
    ''' <returns>変換後のコレクション</returns>
    Public Shared Function CreateCollection(ByVal sourceList As Maps.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
      Dim oDestList As New CUserInfoCollection
      For Each oSource As Maps.CUserInfo In sourceList
        ' Passing Nothing as dest makes ConvertItem allocate a new CUserInfo for each source, so
        ' the output keeps the order and count of sourceList. A Nothing source entry makes
        ' ConvertItem return Nothing, and that Nothing is what gets passed to Add.
        oDestList.Add(ConvertItem(oSource, Nothing, oAppOption))
      Next

      Return oDestList
    End Function

    ''' <summary>
    ''' コレクションの変換（Command以外用）
    ''' </summary>
    ''' <param name="sourceList">変換対象のコレクション</param>
    ''' <param name="destList">変換後のコレクション</param>
    ''' <param name="intStartIndex">ＥｄｉｔＦｌａｇの状態によってコレクションに追加する場合は指定</param>
    ''' <returns>登録されたインデックス</returns>
    Public Shared Function MoveCollection(ByVal sourceList As Maps.CUserInfoCollection, _
                                          ByRef destList As CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As CAppOption) As Integer
      ' intTargets grows one element at a time through ReDim Preserve and holds destList indexes
      ' of usable slots in ascending order. intCnt counts the slots actually filled and is the
      ' value returned.
      Dim intTargets() As Integer = Nothing
      Dim intTargetsCnt As Integer = 0
      Dim intCnt As Integer = 0

      With destList
        ' Runs only when intStartIndex is at most Count - 1. Otherwise nothing is written and 0 is
        ' returned.
        If (intStartIndex <= (.Count - 1)) Then
          '終端より前の場合
          '追加対象の存在するインデックスを取得（未使用項目が対象）
          For i As Integer = intStartIndex To .Count - 1
            ' A slot qualifies only when its EditFlag is Registered, and every other flag is
            ' passed over. Example: with Count 5, intStartIndex 2 and items 2 and 4 Registered,
            ' intTargets becomes {2, 4} and intTargetsCnt becomes 2.
            Select Case .Item(i).EditFlag
              Case EEditFlag.Registered, EEditFlag.Registered
                ReDim Preserve intTargets(intTargetsCnt)
                intTargets(intTargetsCnt) = i
                intTargetsCnt += 1
            End Select
          Next

          '追加対象が存在する場合
          If (0 < intTargetsCnt) Then

            '移動した項目数
            For Each oSource As Maps.CUserInfo In sourceList
              ' Only Add, Update and Delete sources use a slot; others are skipped. Such sources
              ' left over once the free slots run out are not written.
              Select Case oSource.EditFlag
                  Case MapsEnum.EEditFlag.Appended, MapsEnum.EEditFlag.Modified, MapsEnum.EEditFlag.Deleted
                    If intCnt >= intTargetsCnt Then Exit For
                    ' ConvertItem edits the existing destination item in place, so its return
                    ' value is not needed here. Continuing the example, three Appended sources
                    ' fill items 2 and 4, the third is dropped and 2 is returned.
                    ConvertItem(oSource, .Item(intTargets(intCnt)), oAppOption)
                    intCnt += 1
              End Select
            Next
          End If
        End If
      End With

      Return intCnt
    End Function
#End Region

#Region "【メソッド】アイテムの変換"
    ''' <summary>
    ''' 変換元アイテムを変換先アイテムにコピーする
    ''' </summary>
    ''' <param name="source">変換元アイテム</param>
    ''' <param name="dest">変換先アイテム</param>
    ''' <returns>変換後のアイテム</returns>
    Public Shared Function ConvertItem(ByVal source As Maps.CUserInfo, _
                                       ByVal dest As CUserInfo, ByVal oAppOption As CAppOption) As CUserInfo

      Dim retDest As CUserInfo
      ' A Nothing source yields Nothing and leaves dest untouched.
      If source Is Nothing Then
        retDest = Nothing
      Else
        'コピー先が作成されているか
        If dest Is Nothing Then
          dest = New CUserInfo
        End If
        ' AuthUserSetting is always replaced by a new object built by ConvertAuthUserSetting,
        ' which reads source.AuthUserSetting directly. It has to be set before the card block
        ' below, because that block writes CardAuthData into it and would otherwise be
        ' overwritten.
        With dest

          '------------------------------------------------------------------
          'ログイン機能設定情報の設定
          '------------------------------------------------------------------
          .AuthUserSetting = ConvertAuthUserSetting( _
                                source.AuthUserSetting, _
                                Nothing, oAppOption)

          '------------------------------------------------------------------
          '認証データの設定
          '------------------------------------------------------------------
          '2014/09/10 PP特写 DeviceAuthMethodでデータを振り分け
          If Not source.UserAuthData Is Nothing Then
            ' UserAuthData is not created here, so values are written into the object dest already
            ' holds. They are written only when the method is "CardAuth". For any other method
            ' nothing is copied, not even DeviceAuthMethod.
            With .UserAuthData
              If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                .AuthNo = source.UserAuthData.AuthNo
                .AuthDataSize = source.UserAuthData.AuthDataSize
                .AuthData = source.UserAuthData.AuthData
                .CardType = source.UserAuthData.CardType
                '2014-10-23 SHリリース初回分不具合対応
                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
              End If
            End With
          End If

          '------------------------------------------------------------------
          'カウンタ情報の設定
          '------------------------------------------------------------------
          If Not source.AuthCounter Is Nothing Then
            ' A new counter object replaces any existing one, and each of the five lists is
            ' rebuilt entry by entry, so every source list must be non-null. When
            ' source.AuthCounter is Nothing, dest keeps whatever AuthCounter it already had.
            .AuthCounter = New CAuthCounter
            With .AuthCounter
              .AuthNo = source.AuthCounter.AuthNo
              .UserType = source.AuthCounter.UserType

              Dim j As Integer = 0
              '------------------------------------------------------------------
              'トータルカウンタリストの設定
              '------------------------------------------------------------------
              .TotalCounterList = New CTypeCounterCollection

              ' Entries keep their source order, and because ConvertTypeCounter receives Nothing,
              ' a new counter is created for each entry.
              For j = 0 To source.AuthCounter.TotalCounterList.Count - 1
                .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(j), Nothing))
              Next

              '------------------------------------------------------------------
              'コピーカウンタリストの設定
              '------------------------------------------------------------------
              .CopyCounterList = New CTypeCounterCollection
              For j = 0 To source.AuthCounter.CopyCounterList.Count - 1
                .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(j), Nothing))
              Next

              '------------------------------------------------------------------
              'プリントカウンタリストの設定
              '------------------------------------------------------------------
              .PrintCounterList = New CTypeCounterCollection
              For j = 0 To source.AuthCounter.PrintCounterList.Count - 1
                .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(j), Nothing))
              Next
              '2013/01/24 スキャン・ファクスカウンタリストを追加---------------------
              '------------------------------------------------------------------
              'スキャン・ファクスカウンタリストの設定
              '------------------------------------------------------------------
              .ScanFaxCounterList = New CTypeCounterCollection
              For j = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(j), Nothing))
              Next
              '2013/01/24 ここまで------------------------------------------
              '------------------------------------------------------------------
              'トータルサイズカウンタリストの設定
              '------------------------------------------------------------------
              .TotalSizeCounterList = New CSizeCounterCollection
              ' Size counters go through ConvertSizeCounter, which copies SizeCode and Count into
              ' a new object for each entry.
              For j = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(j), Nothing))
              Next

            End With
          End If

          'ログインユーザー閲覧権限設定情報
          'G3
          With .AuthUserSetting.ReferLicence.ReferLevelSetting
            ' The refer level is copied here rather than in ConvertAuthUserSetting, onto the
            ' AuthUserSetting object assigned just above.
            .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
            .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
          End With

          With .AuthUserSetting.ReferLicence.ReferGroupSetting
            Dim CUserReferLicenceGroupRW As CUserReferLicenceGroup
            ' Twenty groups with ReferGroupNo "1" to "20" are appended on every call. Only the
            ' number is set, and no source group data is read.
            For index As Integer = 1 To 20

              CUserReferLicenceGroupRW = New CUserReferLicenceGroup
              CUserReferLicenceGroupRW.ReferGroupNo = index.ToString()
              .ReferGroupList.Add(CUserReferLicenceGroupRW)

            Next
          End With

          ' EditFlag is mapped from the V72 enum to the V55 enum by CCommon.GetEditFlag, while
          ' IsExecuteCounterClear is copied as is.
          .EditFlag = CCommon.GetEditFlag(source.EditFlag)
          .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        retDest = dest
      End If

      Return retDest
    End Function

    ''' <summary>
    ''' ログイン機能設定情報の設定
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    Public Shared Function ConvertAuthUserSetting(ByVal source As Maps.Parameter.CAuthUserSetting, _
                                                  ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption) As CAuthUserSetting

      ' dest is ByRef, so when the caller passes a variable holding Nothing, that variable also
      ' receives the new object. source must not be Nothing, because its nested setting objects
      ' are read directly.
      If dest Is Nothing Then
        dest = New CAuthUserSetting
      End If

      With dest
        .AuthNo = source.AuthNo

        'ログインユーザー登録情報
        'ユーザー種別
        .UserType = source.UserType

        '住所
        .Address = source.Address

        'ユーザー名
        .UserName = source.UserName

        '上書き確認
        '2014/09/12 PP特写：設定値を変換
        .OverWritePassword = source.OverWritePassword

        'パスワード
        .Password = source.Password

        'カード追加時の振る舞い
        .TargetTrackType = source.TargetTrackType

        'トラックID
        .TrackID = source.TrackID

        'トラック名
        .TrackName = source.TrackName

        'アイコン選択
        .IconID = source.IconID

        'アカウント停止
        .AccountStop = source.AccountStop

        'トータルプリント制限
        With .TotalPrint
          ' Nested limit objects are not created here. They must already exist on dest, and only
          ' their fields are copied.
          .Limit = source.TotalPrint.Limit
          .IsLimitOn = source.TotalPrint.IsLimitOn
        End With

        'モノクロプリント制限
        With .BwPrint
          .IsLimitOn = source.BwPrint.IsLimitOn
          .IsPrint = source.BwPrint.IsPrint
          .Limit = source.BwPrint.Limit
        End With

        'カラープリント制限
        With .ColorPrint
          .IsLimitOn = source.ColorPrint.IsLimitOn
          .IsPrint = source.ColorPrint.IsPrint
          .Limit = source.ColorPrint.Limit
        End With

        'カラー送信
        .ColorSend.IsSend = source.ColorSend.IsSend


        '機能利用制限
        With .FunctionLimit
          .IsEnablePrint = source.FunctionLimit.IsEnablePrint
          .IsEnableScan = source.FunctionLimit.IsEnableScan
          .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
          .IsEnableCopy = source.FunctionLimit.IsEnableCopy
          .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
          .IsEnableBox = source.FunctionLimit.IsEnableBox
          .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
          .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
          .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
          .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
          .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
          .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

          ' Copy, print and print-send limits are converted through CCommon using oAppOption,
          ' while the scan and fax-send limits are copied unchanged.
          .EnableCopy2 = CCommon.ConvertFunctionLimitV72toV55forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
          .EnablePrint2 = CCommon.ConvertFunctionLimitV72toV55forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
          .EnablePrintSend2 = CCommon.ConvertFunctionLimitV72toV55forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
          .EnableScan2 = source.FunctionLimit.EnableScan2
          .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
        End With

        'ボックス制限
        With .BoxNumberLimit
          ' Both the IsLimitOn/Limit pair and the G3 LimitOn/LimitValue pair are carried over, so
          ' either form is available on the V55 side.
          .IsLimitOn = source.BoxNumberLimit.IsLimitOn
          .Limit = source.BoxNumberLimit.Limit
          'G3
          .LimitOn = source.BoxNumberLimit.LimitOn
          .LimitValue = source.BoxNumberLimit.LimitValue
        End With

      End With

      Return dest
    End Function

    ''' <summary>
    ''' カウンタ設定情報の設定
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns></returns>
    Public Shared Function ConvertTypeCounter(ByVal source As Maps.Parameter.CTypeCounter, _
                                              ByRef dest As CTypeCounter) As CTypeCounter
      ' When dest is Nothing a new counter is created, and through ByRef it is also handed back in
      ' the caller's variable. Only the counter type and count are copied.
      If dest Is Nothing Then
        dest = New CTypeCounter
      End If
      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With
      Return dest
    End Function

    ''' <summary>
    ''' サイズカウンタ設定情報の設定
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns></returns>
    Public Shared Function ConvertSizeCounter(ByVal source As Maps.Parameter.CSizeCounter, _
                                              ByRef dest As CSizeCounter) As CSizeCounter

      ' Same pattern as ConvertTypeCounter: a Nothing dest is replaced with a new object before
      ' the size code and count are copied.
      If dest Is Nothing Then
        dest = New CSizeCounter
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
