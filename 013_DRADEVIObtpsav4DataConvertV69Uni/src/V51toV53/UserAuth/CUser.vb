' Converts user-authentication records from V51 data objects into V53 data objects.
' CreateCollection builds a new V53 collection from a V51 list. MoveCollection instead writes into
' existing V53 entries flagged Appended or Modified, starting at a given index, and returns how
' many it filled. Both go through ConvertItem. ConvertItem passes the authentication setting to
' ConvertAuthUserSetting and each counter to ConvertTypeCounter or ConvertSizeCounter.
' IsMonochrome is passed down the whole chain and only changes how the three "…2" copy and print
' limits are carried over.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V51toV53.UserAuth
  ''' <summary>
  ''' Holds only Shared functions and no fields, so calls share no state apart from the objects
  ''' passed in.
  ''' </summary>
  Public Class CUser

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   CUserInfo Collection 作成処理.
    ''' </summary>
    ''' <param name="sourceList">変換元(CUserInfo Collection).</param>
    ''' <returns>作成された変換先.</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, _
                                            ByVal oAppOption As CAppOption, _
                                            ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CUserInfoCollection
      ' The result always starts empty, and items are added in source order, one per source item;
      ' if sourceList is Nothing the For Each throws before anything is added.
      Dim destinationList As New DataObjectV53.Device.UserAuth.CUserInfoCollection

      'CUserInfo個別に処理
      For Each target As DataObjectV51.Device.UserAuth.CUserInfo In sourceList
        ' Nothing is passed as the destination, so ConvertItem builds a fresh V53 object for every
        ' item; a Nothing source item yields a Nothing entry in the new collection.
        destinationList.Add(ConvertItem(target, Nothing, oAppOption, IsMonochrome))
      Next

      Return destinationList
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   CUserInfo Collection データ移送処理.
    ''' </summary>
    ''' <param name="sourceList">移送元(CUserInfo Collection).</param>
    ''' <param name="destList">移送先(CUserInfo Collection).</param>
    ''' <param name="intStartIndex">移送開始位置.</param>
    ''' <returns>移送されたデータ数.</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, _
                                          ByRef destList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As CAppOption, _
                                          ByVal IsMonochrome As Boolean) As Integer

      Dim i As Integer
      ' Holds the destList indices chosen as targets; it stays Nothing until the first match and
      ' grows by one slot per match through ReDim Preserve.
      Dim intRegister() As Integer = Nothing
      ' Counts the registered targets and is also the next free slot in intRegister.
      Dim intRegisterIndex As Integer
      ' Counts the source items already moved, which is also the position of the next target in
      ' intRegister.
      Dim intMoveIndex As Integer

      intRegisterIndex = 0
      intMoveIndex = 0

      '---------------------------------------------------------------------------
      ' 移送するデータリストの作成
      ' EditFlag = Add / Mod の要素をIndexで取得しておく.
      '---------------------------------------------------------------------------
      With destList
        ' A start index past the last entry skips all work and returns 0; for example Count 3 with
        ' intStartIndex 3 gives 3 <= 2, which is false.
        If (intStartIndex <= .Count - 1) Then
          '次イベント通知要素であればデータ移送リストに登録
          For i = intStartIndex To .Count - 1
            ' Only V53 entries flagged Appended or Modified become targets; for example flags
            ' [Appended, other, Modified] from index 0 register {0, 2}.
            Select Case .Item(i).EditFlag
              Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                   DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                '-----------------------------------------------------------------------
                ' EditFlagがAdd, Modであれば変換したデータを移送リストに登録する.
                '-----------------------------------------------------------------------
                ReDim Preserve intRegister(intRegisterIndex)
                intRegister(intRegisterIndex) = i
                intRegisterIndex += 1
            End Select
          Next i

          ' With no registered targets the source list is never read and 0 is returned.
          If (intRegisterIndex > 0) Then
            '-------------------------------------------------------------------------
            ' 登録されたデータを移送する.
            '-------------------------------------------------------------------------
            For Each item As DataObjectV51.Device.UserAuth.CUserInfo In sourceList
              ' Source items flagged Appended, Modified or Deleted are paired with targets by
              ' position: the n-th such item overwrites the n-th registered entry. Items with any
              ' other flag are skipped and use up no target.
              Select Case item.EditFlag
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified, _
                     DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                  'Add, Mod, Del(ゴミデータ用)である場合
                  'CUserInfo個別に処理
                  If intMoveIndex >= intRegisterIndex Then Exit For
                  ' ConvertItem writes into the destList entry it is given, so its return value is
                  ' not needed here; that entry's AuthUserSetting, and its AuthCounter when the
                  ' source has one, are replaced by new objects.
                  ConvertItem(item, .Item(intRegister(intMoveIndex)), oAppOption, _
                              IsMonochrome)
                  intMoveIndex += 1
                Case Else
              End Select
            Next item
          End If
        End If
      End With

      ' At most intRegisterIndex; if fewer source items qualify, the remaining registered targets
      ' are left as they were.
      Return intMoveIndex
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   CUserInfoクラスの変換処理.
    ''' </summary>
    ''' <param name="source">変換元(CUserInfo).</param>
    ''' <param name="dest">変換先(CUserInfo).</param>
    ''' <returns>変換先.</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As CAppOption, _
                                       ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CUserInfo

      Dim i As Integer
      Dim j As Integer
      Dim oDestGroup As DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
      Dim oDestData As DataObjectV53.Device.UserAuth.CUserInfo

      ' A Nothing source returns Nothing and leaves dest untouched.
      If source Is Nothing Then
        '変換元が存在しない場合、変換は実行しない
        Return Nothing
      End If

      ' Only the local copy of dest is replaced here, because dest is ByVal; the caller gets the
      ' new object only through the return value.
      If (dest Is Nothing) Then
        '変換先が存在しない場合、新規生成
        dest = New DataObjectV53.Device.UserAuth.CUserInfo
      End If

      oDestData = dest

      With oDestData
        '---------------------------------------------------------------------------
        ' AuthUserSetting の変換
        '---------------------------------------------------------------------------
        .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

        '---------------------------------------------------------------------------
        ' UserAuthData の変換
        '---------------------------------------------------------------------------
        If (source.UserAuthData IsNot Nothing) Then
          ' Writes into the destination's existing UserAuthData object; this method never creates
          ' one.
          With .UserAuthData
            ' Only card authentication data is carried over; for any other method the
            ' destination's UserAuthData is left as it was.
            If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
              .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
              .AuthNo = source.UserAuthData.AuthNo
              .AuthDataSize = source.UserAuthData.AuthDataSize
              .AuthData = source.UserAuthData.AuthData
              .CardType = source.UserAuthData.CardType
              ' ConvertAuthUserSetting does not copy CardAuthData, so it is set here instead. This
              ' must come after AuthUserSetting is assigned above, or the new setting object would
              ' replace it.
              dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
            End If
          End With
        End If

        ' Without a source AuthCounter, the destination keeps whatever counter it already had.
        If (source.AuthCounter IsNot Nothing) Then
          ' A new counter object is used so the lists below start fresh rather than adding to
          ' entries already in dest.
          .AuthCounter = New DataObjectV53.Device.UserAuth.Parameter.CAuthCounter
          With .AuthCounter
            '---------------------------------------------------------------------------
            ' AuthCounter の変換
            '---------------------------------------------------------------------------
            .AuthNo = source.AuthCounter.AuthNo
            .UserType = source.AuthCounter.UserType

            i = 0
            '' TotalCounterList の作成
            .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
            ' An empty source list gives Count - 1 = -1, so the loop does not run and the new
            ' collection stays empty; each element is converted into a new object in the same
            ' order.
            For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
              '' TotalCounterList の変換
              '' TotalCounterList の要素ごとの変換
              .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
            Next i

            '' CopyCounterList の作成
            .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
            ' Copy counters are rebuilt in the same way as the total counters.
            For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
              '' CopyCounterList の変換
              '' CopyCounterList の要素ごとの変換
              .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
            Next i

            '' PrintCounterList の作成
            .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
            ' Print counters are rebuilt in the same way as the total counters.
            For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
              '' PrintCounterList の変換
              '' PrintCounterList の要素ごとの変換
              .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
            Next i

            '' ScanFaxCounterList の作成
            .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
            ' Scan/fax counters are rebuilt in the same way as the total counters.
            For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
              '' ScanFaxCounterList の変換
              '' ScanFaxCounterList の要素ごとの変換
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
            Next i

            '' TotalSizeCounterList  の作成
            .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
            ' Size counters use ConvertSizeCounter, which also carries each element's size code.
            For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
              '' TotalSizeCounterList の変換
              '' TotalSizeCounterList の要素ごとの変換
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
            Next i

          End With
        End If

        '---------------------------------------------------------------------------
        ' ReferLevelSetting の変換
        '---------------------------------------------------------------------------
        With .AuthUserSetting.ReferLicence.ReferLevelSetting
          ' These values go into the AuthUserSetting just built by ConvertAuthUserSetting, which
          ' does not copy ReferLicence itself.
          .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
          .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
        End With

        '---------------------------------------------------------------------------
        ' ReferGroupSetting の変換
        '---------------------------------------------------------------------------
        With .AuthUserSetting.ReferLicence.ReferGroupSetting
          ' Adds twenty groups to the destination's ReferGroupList on every call; nothing else
          ' from the source's group setting is carried over.
          For j = 1 To 20 '<- グループNo数
            oDestGroup = New DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
            ' Group numbers are stored as the strings "1" to "20".
            oDestGroup.ReferGroupNo = j.ToString
            .ReferGroupList.Add(oDestGroup)
          Next
        End With
        '---------------------------------------------------------------------------
        ' EditFlag の変換
        '---------------------------------------------------------------------------
        .EditFlag = UnityToUnity.V51toV53.Common.CCommon.GetEditFlag(source.EditFlag)

        '---------------------------------------------------------------------------
        ' IsExecuteCounterClear の移送
        '---------------------------------------------------------------------------
        .IsExecuteCounterClear = source.IsExecuteCounterClear
      End With

      ' Returns the same object that was filled, whether it was passed in or created above.
      Return dest
    End Function

    ''' <summary>
    ''' Copies account fields and each nested limit setting from V51 to V53. dest is ByRef, so a
    ''' setting object created here is also seen through the caller's variable; ConvertItem passes
    ''' Nothing and uses the return value.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption, _
                                                  ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

      If (dest Is Nothing) Then
        '変換先が存在しない場合、新規生成
        dest = New DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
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
        .IconID = source.IconID
        .AccountStop = source.AccountStop
        ' Reads the TrackName just copied, so any non-empty name gives "On", while Nothing or ""
        ' gives "Off".
        If (String.IsNullOrEmpty(.TrackName) = False) Then
          .SynchronizedTrack = "On"
        Else
          .SynchronizedTrack = "Off"
        End If
        ' Writes into the destination's existing FunctionLimit object, property by property.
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
          ' For colour devices the three "…2" values are copied unchanged.
          If IsMonochrome = False Then
            .EnableCopy2 = source.FunctionLimit.EnableCopy2
            .EnablePrint2 = source.FunctionLimit.EnablePrint2
            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
          Else
            ' On a monochrome device "BlackOnly" becomes "All"; for example a source EnableCopy2
            ' of "BlackOnly" is stored as "All", and any other value is copied as it stands.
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
          ' The scan and fax values are copied unchanged whatever IsMonochrome is.
          .EnableScan2 = source.FunctionLimit.EnableScan2
          .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
        End With
        With .TotalPrint
          .Limit = source.TotalPrint.Limit
          .IsLimitOn = source.TotalPrint.IsLimitOn
        End With
        ' The black-and-white print limit is copied field by field, just like the colour limit
        ' below.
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
        ' Only IsSend is copied for colour sending.
        With .ColorSend
          .IsSend = source.ColorSend.IsSend
        End With
        ' Both pairs of limit properties are copied exactly as they are; no value is derived from
        ' the other.
        With .BoxNumberLimit
          .IsLimitOn = source.BoxNumberLimit.IsLimitOn
          .Limit = source.BoxNumberLimit.Limit
          .LimitOn = source.BoxNumberLimit.LimitOn
          .LimitValue = source.BoxNumberLimit.LimitValue
        End With
      End With

      ' Returns the filled object, which is also the one now held by the caller's ByRef variable.
      Return dest
    End Function

    ''' <summary>
    ''' Creates the destination when given Nothing, then copies the counter type and its count. dest
    ''' is ByRef, so the caller's variable ends up holding the same object as the return value.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

      If (dest Is Nothing) Then
        '変換先が存在しない場合、新規生成
        dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
      End If

      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With

      Return dest
    End Function

    ''' <summary>
    ''' Works like ConvertTypeCounter, but copies the size code instead of the counter type, along
    ''' with the count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As _
      DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

      If (dest Is Nothing) Then
        '変換先が存在しない場合、新規生成
        dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
      End If

      ' Only these two fields are set, so any other state already on a destination that was passed
      ' in stays as it was.
      With dest
        .SizeCode = source.SizeCode
        .Count = source.Count
      End With

      Return dest
    End Function
  End Class
End Namespace
