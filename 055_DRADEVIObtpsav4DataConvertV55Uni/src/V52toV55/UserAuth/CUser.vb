' Converts user-authentication records from the V52 data objects into the V55 ones.
' CreateCollection builds a new V55 collection by running ConvertItem on every source entry.
' MoveCollection instead writes converted entries over chosen existing V55 entries. ConvertItem
' assembles one user in this order: ConvertAuthUserSetting supplies the settings block, then it
' fills in card data, usage counters (through ConvertTypeCounter and ConvertSizeCounter),
' refer-level values, twenty refer groups and the edit flag. IsMonochrome and oAppOption are
' handed unchanged from the collection methods down to ConvertItem and then to
' ConvertAuthUserSetting.
Imports Plugin = DRADEVIO.bt.psa.v2.Plugin
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports V52Common = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports V55Common = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Namespace V52toV55.UserAuth
  ''' <summary>
  ''' Holds only shared functions and no fields, so no state is kept from one call to the next.
  ''' </summary>
  Public Class CUser
    ''' ************************************************************************************************
    ''' <summary>
    '''   コレクション全体生成処理
    ''' </summary>
    ''' <param name="sourceList">インスタンス</param>
    ''' <returns>ユーザーインスタンス情報</returns>
    ''' ************************************************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As V52.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V55.Device.UserAuth.CUserInfoCollection
      'WELCOME対応
      Dim userInfo As V52.Device.UserAuth.CUserInfo
      ' A new collection is always returned, and it is empty when sourceList has no entries;
      ' entries are appended in source order, one per source item, and a Nothing source item adds
      ' Nothing.
      Dim destList As New V55.Device.UserAuth.CUserInfoCollection
      For Each userInfo In sourceList
        ' Passing Nothing as dest makes ConvertItem create a fresh V55 user for every entry.
        destList.Add(ConvertItem(userInfo, Nothing, oAppOption, IsMonochrome))
      Next
      Return destList
    End Function
    ''' ************************************************************************************************
    ''' <summary>
    '''   コレクション全体変更
    ''' </summary>
    ''' <param name="sourceList">インスタンス</param>
    ''' <returns>変換件数</returns>
    ''' ************************************************************************************************
    Public Shared Function MoveCollection(ByVal sourceList As V52.Device.UserAuth.CUserInfoCollection, ByRef destList As V55.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, _
                                    ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
      Dim i As Integer
      ' Holds the destination indexes, from intStartIndex upward, whose entries are flagged
      ' Modified or Deleted; it stays Nothing when none match, and the intConvertCount check below
      ' keeps it from being read then.
      Dim intKeyIndexs() As Integer = Nothing
      Dim intConvertCount As Integer = 0
      Dim intIndex As Integer = 0
      Dim userInfo As V52.Device.UserAuth.CUserInfo
      With destList
        ' When intStartIndex is at or past the end of destList, nothing is scanned or written and
        ' the function returns 0.
        If intStartIndex < .Count Then
          For i = intStartIndex To destList.Count - 1
            Select Case .Item(i).EditFlag
              Case V55Common.CEnumDefine.EEditFlag.Modified, V55Common.CEnumDefine.EEditFlag.Deleted '更新or削除

                ' The array grows by one slot per match, so after the scan intConvertCount equals
                ' its length.
                ReDim Preserve intKeyIndexs(intConvertCount)
                intKeyIndexs(intConvertCount) = i
                intConvertCount += 1

              Case Else

            End Select
          Next

          ' The nth source entry flagged Maintenance, Delete or Add is written into the nth
          ' recorded position. Such entries beyond the recorded positions are left.
          If intConvertCount > 0 Then
            ' Example: intStartIndex 1 with destination flags Modified, unchanged and Deleted at
            ' indexes 1, 2 and 3 records positions {1, 3}; source flags Registered, other,
            ' Appended, Deleted then overwrite index 1 with the first source entry and index 3
            ' with the third, the fourth is stopped by the count check, and 2 is returned.
            For Each userInfo In sourceList
              Select Case userInfo.EditFlag

                Case V52Common.CEnumDefine.EEditFlag.Registered, V52Common.CEnumDefine.EEditFlag.Deleted, V52Common.CEnumDefine.EEditFlag.Appended
                  ' Stops once every recorded position has been filled, so surplus matching source
                  ' entries are ignored.
                  If intIndex >= intConvertCount Then Exit For
                  ' The destination entry is an existing object, so ConvertItem updates it in
                  ' place and its return value is not needed here; its AuthUserSetting is still
                  ' replaced with a new object, and so is its AuthCounter when the source has
                  ' counters.
                  ConvertItem(userInfo, .Item(intKeyIndexs(intIndex)), oAppOption, IsMonochrome)
                  intIndex += 1
                Case Else

              End Select
            Next
          End If
        End If

      End With
      ' Returns how many destination entries were overwritten: at most the number of recorded
      ' positions, and 0 when no position or no matching source entry was found.
      Return intIndex
    End Function
    ''' ************************************************************************************************
    ''' <summary>
    '''   個別情報生成処理
    ''' </summary>
    ''' <param name="source">元データ</param>
    ''' <param name="dest">生成先</param>
    ''' <returns>生成されたインスタンス</returns>
    ''' ************************************************************************************************
    Public Shared Function ConvertItem(ByVal source As V52.Device.UserAuth.CUserInfo, ByVal dest As V55.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V55.Device.UserAuth.CUserInfo
      'WELCOME対応
      Dim i As Integer
      Dim j As Integer
      Dim ReferLicenceGroup As V55.Device.UserAuth.Parameter.CUserReferLicenceGroup
      ' A Nothing source yields Nothing, and any supplied dest is then left untouched.
      If source Is Nothing Then
        Return Nothing
      End If
      ' Without a dest a new user is created; with one, its fields are overwritten in place.
      If dest Is Nothing Then
        dest = New V55.Device.UserAuth.CUserInfo
      End If
      With dest
        '認証ユーザー設定
        .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
        '認証ユーザー情報
        If Not source.UserAuthData Is Nothing Then
          With .UserAuthData
            ' User authentication data is copied only for card authentication; for any other
            ' method, the values already in the destination's UserAuthData stay as they were.
            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
              .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
              .AuthNo = source.UserAuthData.AuthNo
              .AuthDataSize = source.UserAuthData.AuthDataSize
              .AuthData = source.UserAuthData.AuthData
              .CardType = source.UserAuthData.CardType
              ' CardAuthData is taken from the source settings block, not from UserAuthData, and
              ' is written into the settings object that was just replaced above.
              dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
            End If
          End With
        End If
        '認証ユーザー使用実績
        If Not source.AuthCounter Is Nothing Then
          ' A new counter object is built each time, so counters from an earlier conversion into
          ' the same dest are discarded; when the source has no counters, dest keeps whatever
          ' AuthCounter it already had.
          .AuthCounter = New V55.Device.UserAuth.Parameter.CAuthCounter()
          With .AuthCounter
            .AuthNo = source.AuthCounter.AuthNo
            .UserType = source.AuthCounter.UserType
            i = 0

            '累計カウンタ系 
            .TotalCounterList = New V55.Device.UserAuth.Parameter.CTypeCounterCollection
            ' Each counter list is rebuilt in source order, one converted counter per source
            ' counter; an empty source list gives an empty destination list.
            For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
            Next

            'コピー系 
            .CopyCounterList = New V55.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
            Next

            ' プリント系 
            .PrintCounterList = New V55.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
            Next

            'スキャン/ファクス系
            .ScanFaxCounterList = New V55.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
            Next

            'サイズ別情報 
            .TotalSizeCounterList = New V55.Device.UserAuth.Parameter.CSizeCounterCollection
            ' Size counters go through ConvertSizeCounter, which keeps each size code paired with
            ' its count.
            For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
            Next
          End With
        End If
        '参照権限
        'デフォルト　無効、Level0
        With .AuthUserSetting.ReferLicence.ReferLevelSetting
          ' ConvertAuthUserSetting does not copy ReferLicence, so the refer-level enable flag and
          ' the level are carried over here.
          .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
          .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
        End With

        'デフォルト  無効　番号なし
        With .AuthUserSetting.ReferLicence.ReferGroupSetting
          ' Appends twenty refer groups whose numbers are the strings "1" to "20"; only the group
          ' number is set, and nothing is read from the source groups.
          For j = 1 To 20
            ReferLicenceGroup = New V55.Device.UserAuth.Parameter.CUserReferLicenceGroup
            ReferLicenceGroup.ReferGroupNo = j.ToString
            .ReferGroupList.Add(ReferLicenceGroup)
          Next
        End With



        ' The V52 edit flag is mapped to its V55 counterpart by the shared GetEditFlag helper.
        .EditFlag = V52toV55.Common.CCommon.GetEditFlag(source.EditFlag)
        .IsExecuteCounterClear = source.IsExecuteCounterClear
      End With
      ' Returns the object that was passed in as dest, or the one created above.
      Return dest
    End Function
    ''' ************************************************************************************************
    ''' <summary>
    '''   認証ユーザー設定変換
    ''' </summary>
    ''' <param name="source">元データ</param>
    ''' <param name="dest">生成先</param>
    ''' <returns>生成されたインスタンス</returns>
    ''' ************************************************************************************************
    Public Shared Function ConvertAuthUserSetting(ByVal source As V52.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V55.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V55.Device.UserAuth.Parameter.CAuthUserSetting
      ' dest is ByRef, so a newly created settings object also replaces the caller's variable;
      ' ConvertItem passes Nothing here, so it always gets a new one.
      If dest Is Nothing Then
        dest = New V55.Device.UserAuth.Parameter.CAuthUserSetting
      End If

      With dest
        '認証番号
        .AuthNo = source.AuthNo
        'ユーザータイプ
        .UserType = source.UserType
        '住所
        .Address = source.Address
        'ユーザー名
        .UserName = source.UserName
        'パスワード上書き操作可
        .OverWritePassword = source.OverWritePassword
        'パスワード
        .Password = source.Password
        '追跡対象種別
        .TargetTrackType = source.TargetTrackType
        '追跡ユーザーID
        .TrackID = source.TrackID
        '追跡ユーザー名
        .TrackName = source.TrackName
        'アイコンID
        .IconID = source.IconID
        '一時停止
        .AccountStop = source.AccountStop
        '合計利用制限
        With .TotalPrint
          .Limit = source.TotalPrint.Limit
          .IsLimitOn = source.TotalPrint.IsLimitOn
        End With
        'モノクロプリント利用制限
        With .BwPrint
          .IsLimitOn = source.BwPrint.IsLimitOn
          .IsPrint = source.BwPrint.IsPrint
          .Limit = source.BwPrint.Limit
        End With
        'カラープリント利用制限
        With .ColorPrint
          .IsLimitOn = source.ColorPrint.IsLimitOn
          .IsPrint = source.ColorPrint.IsPrint
          .Limit = source.ColorPrint.Limit
        End With
        'カラー送信有無
        With .ColorSend
          .IsSend = source.ColorSend.IsSend
        End With

        '機能別利用可能制限 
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
          ' On colour devices (IsMonochrome False), the copy, print and print-send usage values
          ' are copied as they are.
          If IsMonochrome = False Then
            .EnableCopy2 = source.FunctionLimit.EnableCopy2
            .EnablePrint2 = source.FunctionLimit.EnablePrint2
            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
          Else
            ' On monochrome devices, the value "BlackOnly" is widened to "All" for copy, print and
            ' print-send. For example, EnableCopy2 "BlackOnly" becomes "All", while any other
            ' value passes through unchanged.
            If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
              .EnableCopy2 = "All"
            Else
              .EnableCopy2 = source.FunctionLimit.EnableCopy2
            End If

            If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
              .EnablePrint2 = "All"
            Else
              .EnablePrint2 = source.FunctionLimit.EnablePrint2
            End If

            If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
              .EnablePrintSend2 = "All"
            Else
              .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
            End If
          End If

          ' Scan and fax usage values are copied unchanged whatever IsMonochrome is.
          .EnableScan2 = source.FunctionLimit.EnableScan2
          .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
        End With

        'Box数利用制限
        With .BoxNumberLimit
          ' Both pairs of box-limit fields are copied: IsLimitOn with Limit, and LimitOn with
          ' LimitValue.
          .IsLimitOn = source.BoxNumberLimit.IsLimitOn
          .Limit = source.BoxNumberLimit.Limit
          .LimitOn = source.BoxNumberLimit.LimitOn
          .LimitValue = source.BoxNumberLimit.LimitValue
        End With

      End With
      ' Returns the same instance that dest now holds.
      Return dest
    End Function
    ''' ************************************************************************************************
    ''' <summary>
    '''   タイプ別カウンタ
    ''' </summary>
    ''' <param name="source">取得元データ</param>
    ''' <returns>生成されたインスタンス</returns>
    ''' ************************************************************************************************
    Public Shared Function ConvertTypeCounter(ByVal source As V52.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V55.Device.UserAuth.Parameter.CTypeCounter) As V55.Device.UserAuth.Parameter.CTypeCounter
      ' A new counter is created when dest is Nothing and, since dest is ByRef, is handed back
      ' through it as well; the counter type and count are copied as they are.
      If dest Is Nothing Then
        dest = New V55.Device.UserAuth.Parameter.CTypeCounter
      End If
      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With
      Return dest
    End Function
    ''' ************************************************************************************************
    ''' <summary>
    '''   サイズ別カウンタ
    ''' </summary>
    ''' <param name="source">取得元データ</param>
    ''' <returns>生成されたインスタンス</returns>
    ''' ************************************************************************************************
    Public Shared Function ConvertSizeCounter(ByVal source As V52.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V55.Device.UserAuth.Parameter.CSizeCounter) As V55.Device.UserAuth.Parameter.CSizeCounter
      ' A new size counter is created when dest is Nothing and is also handed back through the
      ' ByRef dest; the size code and count are copied unchanged.
      If dest Is Nothing Then
        dest = New V55.Device.UserAuth.Parameter.CSizeCounter
      End If
      With dest
        .SizeCode = source.SizeCode
        .Count = source.Count
      End With
      Return dest
    End Function
  End Class
End Namespace
