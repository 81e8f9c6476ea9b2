' Converts user-authentication data from the V72 data objects into the V322 ones. CreateCollection
' builds a new V322 collection by passing each source user to ConvertItem with no destination.
' MoveCollection instead overwrites existing destination users flagged Appended or Modified,
' pairing them with source users by order. ConvertItem builds the authentication settings through
' ConvertAuthUserSetting and the counters through ConvertTypeCounter and ConvertSizeCounter, then
' copies the refer-level setting and the edit flag. Each helper creates its destination when given
' Nothing and fills the given object otherwise.
Option Infer Off
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V72toV322.UserAuth
''' <summary>ユーザー認証</summary>
Public Class CUser

#Region "コレクションの変換"
  ''' <summary>
  ''' コレクションの変換を行います
  ''' </summary>
  ''' <param name="sourceList">変換対象のデータコレクション</param>
  ''' <param name="oAppOption">アプリケーション選択オプション情報</param>
  ''' <returns>変換後のデータコレクション</returns>
  ''' <remarks>
  ''' List[0]のデータはヘッダ情報です
  ''' DataObject_V321ではリストの概念がないため
  ''' List[1]は不要となります
  ''' </remarks>
  Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
    Dim convertResult As New CUserInfoCollection()
    For Each sourceItem As DataObjectV72.Device.UserAuth.CUserInfo In sourceList
      ' Passing Nothing as dest makes ConvertItem create one new CUserInfo per source item. A
      ' Nothing source item yields Nothing, which is passed to Add as it is.
      convertResult.Add(ConvertItem(sourceItem, Nothing, oAppOption))
    Next
    Return convertResult
  End Function
#End Region

#Region "コレクションの更新"
  ''' <summary>
  ''' 設定反映時に、コレクションの更新を行います。
  ''' </summary>
  ''' <param name="sourceList">更新元のデータコレクション</param>
  ''' <param name="destList">更新対象のデータコレクション</param>
  ''' <param name="oAppOption">アプリケーション選択オプション情報</param>
  ''' <returns>同一項目数</returns>
  ''' <remarks>
  ''' ユーザ編集毎に別々のCUSFファイルが
  ''' 作成されるので他クラスのように総当りで逆引き
  ''' しないように実装。
  ''' </remarks>
  Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, _
                                                  ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

    ' intChangedIndex holds the dest indexes that may be overwritten, and intChangedCount is its
    ' length. intChangedIndexCount counts how many of them have been filled so far and becomes the
    ' return value.
    Dim intChangedIndex() As Integer = Nothing
    Dim intChangedCount As Integer = 0
    Dim intChangedIndexCount As Integer = 0

    With destList
      ' Nothing is written when intStartIndex is past the last index of destList, and the
      ' method then returns 0.
      If intStartIndex <= (.Count - 1) Then

        ' Only entries from intStartIndex onward are scanned, so earlier entries are never
        ' targets. For example, with six dest items, a start of 2 and Appended at 3 and Modified
        ' at 5, intChangedIndex ends as {3, 5} with a count of 2.
        For intIndex As Integer = intStartIndex To (.Count - 1)

          Select Case .Item(intIndex).EditFlag
            Case EEditFlag.Appended, EEditFlag.Modified
              ' Using the count as the new upper bound grows the array by one slot, and Preserve
              ' keeps the indexes already stored.
              ReDim Preserve intChangedIndex(intChangedCount)
              intChangedIndex(intChangedCount) = intIndex
              intChangedCount = intChangedCount + 1
          End Select

        Next

        ' When no dest entry from intStartIndex onward is Appended or Modified, sourceList is not
        ' read and the method returns 0.
        If intChangedCount > 0 Then

          For Each sourceItem As DataObjectV72.Device.UserAuth.CUserInfo In sourceList
            ' Source items with any other flag are skipped and do not use up a dest slot.
            Select Case sourceItem.EditFlag
              Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                   DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                   DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                ' Items are matched by position, not by key: the nth source item flagged None, Add
                ' or Update overwrites the nth changed dest item. For example, if the changed dest
                ' indexes are 3 and 5, the first two such source items go to 3 and 5. Items left
                ' over once intChangedIndex runs out are not written.
                If intChangedIndexCount >= intChangedCount Then Exit For
                ' The existing dest object is handed in and changed in place, so the returned
                ' reference is not needed.
                ConvertItem(sourceItem, .Item(intChangedIndex(intChangedIndexCount)), oAppOption)
                intChangedIndexCount = intChangedIndexCount + 1
            End Select
          Next

        End If

      End If
    End With

    ' This is the number of dest entries overwritten. It is lower than intChangedCount when
    ' sourceList has fewer matching items.
    Return intChangedIndexCount

  End Function
#End Region

#Region "オブジェクトの変換"
  ''' <summary>
  ''' オブジェクトの変換を行います
  ''' </summary>
  ''' <param name="source">変換対象のデータオブジェクト</param>
  ''' <param name="dest">変換後のデータオブジェクト</param>
  ''' <param name="oAppOption">アプリケーション選択オプション情報</param>
  ''' <returns>変換後のデータオブジェクト</returns>
  ''' <remarks></remarks>
  Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CUserInfo, _
                                               ByVal dest As CUserInfo, ByVal oAppOption As CAppOption) As CUserInfo

    ' A Nothing source returns Nothing and leaves any given dest unchanged.
    If source Is Nothing Then
      Return Nothing
    End If

    '変換
    If dest Is Nothing Then
      dest = New CUserInfo()
    End If

    With dest
      ' AuthUserSetting is replaced with a newly built object, so settings already on an existing
      ' dest are dropped. Later steps write into this new object.
      .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

      '188	DeviceAuth/{MFP}/UserAuth/Register 設定反映時
      '189	DeviceAuth/{MFP}/UserAuth/Update 設定反映時
      If source.UserAuthData IsNot Nothing Then
        With .UserAuthData
          ' Card data is copied only for CardAuth with a Felica or Mifare card. Other methods or
          ' card types leave dest.UserAuthData as it was.
          If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
            Select Case source.UserAuthData.CardType
              Case "Felica", "Mifare"
                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                .AuthNo = source.UserAuthData.AuthNo
                .AuthDataSize = source.UserAuthData.AuthDataSize
                .AuthData = source.UserAuthData.AuthData
                .CardType = source.UserAuthData.CardType
                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
            End Select
          End If

        End With
      End If

      ' カウンタ情報
      If source.AuthCounter Is Nothing = False Then


        ' インスタンス生成
        .AuthCounter = New CAuthCounter()

        ' A new CAuthCounter replaces any existing one. When source.AuthCounter is Nothing, the
        ' dest counter is left untouched.
        With .AuthCounter

          ' 認証番号
          .AuthNo = source.AuthCounter.AuthNo
          ' ユーザータイプ
          .UserType = source.AuthCounter.UserType
          Dim i As Integer = 0

          ' トータル集計カウンタリスト.
          .TotalCounterList = New CTypeCounterCollection()
          ' Each counter list gets a new collection with one converted element per source element,
          ' in the same order. An empty source list gives an empty dest list.
          For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
          Next

          ' 種類別集計カウタリスト(コピー).
          .CopyCounterList = New CTypeCounterCollection()
          For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
          Next

          ' 種類別集計カウタリスト(プリンタ).
          .PrintCounterList = New CTypeCounterCollection()
          For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
          Next

          ' 種類別集計カウタリスト(Scan/Fax/I-Fax).
          .ScanFaxCounterList = New CTypeCounterCollection()
          For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
          Next

          ' 用紙サイズ別リスト.
          .TotalSizeCounterList = New CSizeCounterCollection()
          For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
          Next

        End With

      End If

      'アカウント認証参照権限機能
      '参照権限レベル
      With .AuthUserSetting.ReferLicence.ReferLevelSetting
        ' ConvertAuthUserSetting does not copy the refer settings, so the level setting is taken
        ' from the source here.
        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
      End With
      '参照権限グループ
      With .AuthUserSetting.ReferLicence.ReferGroupSetting
        ' Twenty groups numbered "1" to "20" are added with default values instead of being
        ' copied from the source.
        For i As Integer = 1 To 20
          Dim newGroup As New CUserReferLicenceGroup
          newGroup.ReferGroupNo = i.ToString()
          .ReferGroupList.Add(newGroup)
        Next

      End With

      ' The V72 flag is translated through Common.CCommon.GetEditFlag because the two EEditFlag
      ' enums belong to different namespaces.
      .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
      .IsExecuteCounterClear = source.IsExecuteCounterClear

    End With

    Return dest

  End Function
#End Region

#Region "CAuthUserSetting"
  ''' <summary>
  ''' CAuthUserSettingの変換を行います
  ''' </summary>
  ''' <param name="source">変換対象のデータオブジェクト</param>
  ''' <param name="dest">変換後のデータオブジェクト</param>
  ''' <param name="oAppOption">アプリケーション選択オプション情報</param>
  ''' <returns>変換後のデータオブジェクト</returns>
  ''' <remarks></remarks>
  Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                          ByRef dest As CAuthUserSetting, _
                                                          ByVal oAppOption As CAppOption) As CAuthUserSetting

    ' dest is ByRef, so an object created here is also handed back through the caller's variable.
    If dest Is Nothing Then
      dest = New CAuthUserSetting()
    End If

    With dest
      .AuthNo = source.AuthNo
      .UserType = source.UserType
      .Address = source.Address
      .UserName = source.UserName
      .OverWritePassword = source.OverWritePassword
      .Password = source.Password
      .TargetTrackType = source.TargetTrackType
      .TrackID = source.TrackID
      .TrackName = source.TrackName

      ' Values are copied field by field into the sub-objects that dest already holds, so those
      ' sub-objects must exist.
      .TotalPrint.Limit = source.TotalPrint.Limit
      .TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn

      .BwPrint.IsLimitOn = source.BwPrint.IsLimitOn
      .BwPrint.IsPrint = source.BwPrint.IsPrint
      .BwPrint.Limit = source.BwPrint.Limit

      .ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
      .ColorPrint.IsPrint = source.ColorPrint.IsPrint
      .ColorPrint.Limit = source.ColorPrint.Limit

      .ColorSend.IsSend = source.ColorSend.IsSend

      With .FunctionLimit
        'This seted same value to V322.
        .IsEnablePrint = source.FunctionLimit.IsEnablePrint
        .IsEnableScan = source.FunctionLimit.IsEnableScan
        .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
        .IsEnableCopy = source.FunctionLimit.IsEnableCopy
        .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
        .IsEnableBox = source.FunctionLimit.IsEnableBox
        .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
        .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
      End With

      With source.FunctionLimit
        ' The V72 string values override the booleans copied above for print, print-send, copy,
        ' scan and fax-send. Only the exact string "Off" disables a function. For example,
        ' EnablePrint2 "Off" with IsEnablePrint True gives False, while "On" with IsEnablePrint
        ' False gives True. Box, manual address input and scan-to-USB keep their copied booleans.
        If .EnablePrint2 = "Off" Then
          dest.FunctionLimit.IsEnablePrint = False
        Else
          dest.FunctionLimit.IsEnablePrint = True
        End If
        If .EnablePrintSend2 = "Off" Then
          dest.FunctionLimit.IsEnablePrintSend = False
        Else
          dest.FunctionLimit.IsEnablePrintSend = True
        End If

        If .EnableCopy2 = "Off" Then
          dest.FunctionLimit.IsEnableCopy = False
        Else
          dest.FunctionLimit.IsEnableCopy = True
        End If
        If .EnableScan2 = "Off" Then
          dest.FunctionLimit.IsEnableScan = False
        Else
          dest.FunctionLimit.IsEnableScan = True
        End If

        If .EnableFaxSend2 = "Off" Then
          dest.FunctionLimit.IsEnableFaxSend = False
        Else
          dest.FunctionLimit.IsEnableFaxSend = True
        End If

        '無条件で設定
        dest.ColorSend.IsSend = True
        ' These assignments overwrite the values copied at the top of the method, so the source
        ' IsSend and IsPrint values never reach dest.
        dest.ColorPrint.IsPrint = True
        dest.BwPrint.IsPrint = True

      End With

      With .BoxNumberLimit
        ' Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied unchanged.
        .IsLimitOn = source.BoxNumberLimit.IsLimitOn
        .Limit = source.BoxNumberLimit.Limit
        .LimitOn = source.BoxNumberLimit.LimitOn
        .LimitValue = source.BoxNumberLimit.LimitValue

      End With

    End With

    Return dest

  End Function
#End Region

#Region "CTypeCounter"
  ''' <summary>
  ''' CTypeCounterの変換を行います
  ''' </summary>
  ''' <param name="source">変換対象のデータオブジェクト</param>
  ''' <param name="dest">変換後のデータオブジェクト</param>
  ''' <returns>変換後のデータオブジェクト</returns>
  ''' <remarks></remarks>
  Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
                                                      ByRef dest As CTypeCounter) As CTypeCounter

    ' A new counter is created only when the caller passes Nothing. Because dest is ByRef, the
    ' caller's variable then refers to it.
    If dest Is Nothing Then
      dest = New CTypeCounter()
    End If

    With dest
      .CounterType = source.CounterType
      ' The type and the count are copied without any mapping or range check.
      .Count = source.Count

    End With

    Return dest

  End Function
#End Region

#Region "CSizeCounter"
  ''' <summary>
  ''' CSizeCounterの変換を行います
  ''' </summary>
  ''' <param name="source">変換対象のデータオブジェクト</param>
  ''' <param name="dest">変換後のデータオブジェクト</param>
  ''' <returns>変換後のデータオブジェクト</returns>
  ''' <remarks></remarks>
  Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
                                                      ByRef dest As CSizeCounter) As CSizeCounter

    ' As with ConvertTypeCounter, a Nothing dest is replaced with a new object that the caller
    ' also receives.
    If dest Is Nothing Then
      dest = New CSizeCounter()
    End If

    With dest
      .SizeCode = source.SizeCode
      ' The size code and the count are copied unchanged.
      .Count = source.Count

    End With

    Return dest

  End Function
#End Region

End Class
End Namespace
