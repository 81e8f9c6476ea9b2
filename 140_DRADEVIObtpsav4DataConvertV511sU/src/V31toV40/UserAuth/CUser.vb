' Converts V31 user-authentication records into V40 objects: user info, their auth settings and
' their usage counters. CreateCollection builds a new V40 collection, converting every source item
' into a new object. MoveCollection instead overwrites existing V40 entries, from a start index,
' that are flagged Appended or Modified, pairing them by position with V31 entries flagged
' Registered, Appended or Modified. Both rely on ConvertItem, which copies settings through
' ConvertAuthUserSetting, rebuilds counter lists through ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag through the shared GetEditFlag helper.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v3.DataObjectV31

Namespace V31toV40.UserAuth
  ''' <summary>
  ''' Every member is Shared and the class keeps no state, so its methods can be called in any order
  ''' and from separate conversions.
  ''' </summary>
  Public Class CUser
    'CUserInfoCollection作成
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection) As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection
      ' Source order is kept, and an empty source gives an empty collection.
      Dim retList As New v4.DataObjectV40.Device.UserAuth.CUserInfoCollection
      For Each sourceItem As v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
        ' Passing Nothing as the destination makes ConvertItem allocate a new V40 object for each
        ' item.
        retList.Add(ConvertItem(sourceItem, Nothing))
      Next
      Return retList
    End Function

    'CUserInfoCollection移送
    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
      Dim intIndex As Integer
      ' Holds the destination indexes that may be overwritten, in ascending order; it stays
      ' Nothing until the first match.
      Dim intDestIndex() As Integer = Nothing
      Dim intDestIndexCount As Integer = 0
      Dim intSourceIndex As Integer = 0

      With destList
        ' A start index past the last entry skips all work and returns 0; for example, Count 3
        ' with intStartIndex 3 writes nothing.
        If intStartIndex <= .Count - 1 Then
          For intIndex = intStartIndex To .Count - 1
            ' Only entries already marked Appended or Modified are reused as targets; Registered,
            ' Deleted and error-flagged entries are left untouched.
            Select Case .Item(intIndex).EditFlag
              Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended _
              , v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                ' The array grows by one per match; if entries 2 and 4 qualify, intDestIndex
                ' becomes {2, 4} and intDestIndexCount becomes 2.
                ReDim Preserve intDestIndex(intDestIndexCount)
                intDestIndex(intDestIndexCount) = intIndex
                intDestIndexCount += 1
            End Select
          Next intIndex
          ' With no eligible slots, the source list is never read and 0 is returned.
          If intDestIndexCount > 0 Then
            For Each sourceItem As v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
              Select Case sourceItem.EditFlag
                ' Deleted, NotRegistered and error-flagged source entries are skipped and do not
                ' use up a slot.
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered _
                , v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended _
                , v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified

                  ' Source and destination are paired by position among the qualifying entries,
                  ' not by any key. Once every slot is filled, the remaining entries are not
                  ' written.
                  If intSourceIndex >= intDestIndexCount Then Exit For
                  ' The existing object in the collection is updated in place and the return value
                  ' is not needed; its EditFlag is replaced by the mapped flag of the source
                  ' entry.
                  ConvertItem(sourceItem, .Item(intDestIndex(intSourceIndex)))
                  intSourceIndex += 1
              End Select
            Next
          End If
        End If
      End With
      ' Returns the number of source entries written; with 2 slots and 3 qualifying sources it
      ' returns 2.
      Return intSourceIndex
    End Function
    ''' <summary>
    ''' 個別情報をV31からv40へ変換
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ(nothingあり)</param>
    ''' <returns>変換先CUserInfo</returns>

    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV40.Device.UserAuth.CUserInfo) As v4.DataObjectV40.Device.UserAuth.CUserInfo

      ' A Nothing source yields Nothing and leaves any given destination unchanged.
      If source Is Nothing Then
        Return Nothing
      End If

      ' When a destination is supplied, its fields are overwritten on that same instance, which is
      ' also returned.
      If dest Is Nothing Then
        dest = New v4.DataObjectV40.Device.UserAuth.CUserInfo
      End If
      With dest
        '認証ユーザー設定
        If source.AuthUserSetting IsNot Nothing Then
          ' A new V40 settings object is always built here, because Nothing is passed, and it
          ' replaces whatever AuthUserSetting the destination held.
          .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
        End If
        '認証ユーザーカウンタ
        If source.AuthCounter IsNot Nothing Then
          Dim intRow As Integer
          ' The counter object and all five of its lists are rebuilt from scratch, so each V40
          ' list matches the source list in length and order.
          .AuthCounter = New v4.DataObjectV40.Device.UserAuth.Parameter.CAuthCounter
          With .AuthCounter
            .AuthNo = source.AuthCounter.AuthNo
            .UserType = source.AuthCounter.UserType

            'トータルパーメントカウンタ
            intRow = 0
            .TotalCounterList = New v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
            ' A For loop to Count - 1 runs zero times on an empty list, leaving an empty V40 list.
            For intRow = 0 To source.AuthCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intRow), Nothing))
            Next

            'コピーカウンタ
            .CopyCounterList = New v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
            For intRow = 0 To source.AuthCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intRow), Nothing))
            Next
            'プリントカウンタ
            .PrintCounterList = New v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
            For intRow = 0 To source.AuthCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intRow), Nothing))
            Next
            'スキャン＆ファックスカウンタ
            .ScanFaxCounterList = New v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
            For intRow = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intRow), Nothing))
            Next
            'サイズカウンタ
            .TotalSizeCounterList = New v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection
            For intRow = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intRow), Nothing))
            Next

          End With
        End If
        '認証ユーザーライセンス
        .AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
        .AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
        Dim referLicenceGroupItem As v4.DataObjectV40.Device.UserAuth.Parameter.CUserReferLicenceGroup
        ' Appends twenty groups numbered "1" through "20", with only ReferGroupNo set; nothing in
        ' them comes from the source.
        For intCount As Integer = 1 To 20
          referLicenceGroupItem = New v4.DataObjectV40.Device.UserAuth.Parameter.CUserReferLicenceGroup
          referLicenceGroupItem.ReferGroupNo = intCount.ToString
          .AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(referLicenceGroupItem)
        Next
        '共通パラメータ
        .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        .IsExecuteCounterClear = source.IsExecuteCounterClear
      End With
      Return dest
    End Function
    ''' <summary>
    ''' 認証ユーザー設定をV31からv40へ変換
    ''' </summary>
    ''' <param name="objV31AuthUserSetting">変換元データ</param>
    ''' <param name="objV40AuthUserSetting">変換先データ(nothingあり)</param>
    ''' <returns>戻り値：CAuthUserSetting失敗成功どちらでも返す</returns>
    Public Shared Function ConvertAuthUserSetting(ByVal objV31AuthUserSetting As v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objV40AuthUserSetting As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting

      ' The parameter is ByRef, so a caller's Nothing variable receives the new object, and that
      ' same object is returned.
      If objV40AuthUserSetting Is Nothing Then
        objV40AuthUserSetting = New v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
      End If
      With objV40AuthUserSetting
        ' Plain field-by-field copy; the nested groups below are written into the sub-objects the
        ' V40 object already holds rather than being created here.
        .AuthNo = objV31AuthUserSetting.AuthNo
        .UserType = objV31AuthUserSetting.UserType
        .Address = objV31AuthUserSetting.Address
        .UserName = objV31AuthUserSetting.UserName
        .OverWritePassword = objV31AuthUserSetting.OverWritePassword
        .Password = objV31AuthUserSetting.Password
        .TargetTrackType = objV31AuthUserSetting.TargetTrackType
        .TrackID = objV31AuthUserSetting.TrackID
        .TrackName = objV31AuthUserSetting.TrackName
        With .FunctionLimit
          .IsEnablePrint = objV31AuthUserSetting.FunctionLimit.IsEnablePrint
          .IsEnableScan = objV31AuthUserSetting.FunctionLimit.IsEnableScan
          .IsEnablePrintSend = objV31AuthUserSetting.FunctionLimit.IsEnablePrintSend
          .IsEnableCopy = objV31AuthUserSetting.FunctionLimit.IsEnableCopy
          .IsEnableFaxSend = objV31AuthUserSetting.FunctionLimit.IsEnableFaxSend
          .IsEnableBox = objV31AuthUserSetting.FunctionLimit.IsEnableBox
        End With
        With .TotalPrint
          .Limit = objV31AuthUserSetting.TotalPrint.Limit
          .IsLimitOn = objV31AuthUserSetting.TotalPrint.IsLimitOn
        End With
        With .BwPrint
          .IsLimitOn = objV31AuthUserSetting.BwPrint.IsLimitOn
          .IsPrint = objV31AuthUserSetting.BwPrint.IsPrint
          .Limit = objV31AuthUserSetting.BwPrint.Limit
        End With
        With .ColorPrint
          .IsLimitOn = objV31AuthUserSetting.ColorPrint.IsLimitOn
          .IsPrint = objV31AuthUserSetting.ColorPrint.IsPrint
          .Limit = objV31AuthUserSetting.ColorPrint.Limit
        End With
        With .ColorSend
          .IsSend = objV31AuthUserSetting.ColorSend.IsSend
        End With
        With .BoxNumberLimit
          .IsLimitOn = objV31AuthUserSetting.BoxNumberLimit.IsLimitOn
          .Limit = objV31AuthUserSetting.BoxNumberLimit.Limit
          .LimitOn = objV31AuthUserSetting.BoxNumberLimit.LimitOn
          .LimitValue = objV31AuthUserSetting.BoxNumberLimit.LimitValue
        End With
      End With
      Return objV40AuthUserSetting
    End Function
    ''' <summary>
    ''' タイプカウンタをV31からv40へ変換
    ''' </summary>
    ''' <param name="objV31UserTypeCounter">変換元データ</param>
    ''' <param name="objV40UserTypeCounter">変換先データ(nothingあり)</param>
    ''' <returns>戻り値：CTypeCounter失敗成功どちらでも返す</returns>
    Public Shared Function ConvertTypeCounter(ByVal objV31UserTypeCounter As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef objV40UserTypeCounter As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

      ' Same pattern for one type counter: a new object is created only when none is given, then
      ' CounterType and Count are copied.
      If objV40UserTypeCounter Is Nothing Then
        objV40UserTypeCounter = New v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
      End If
      With objV40UserTypeCounter
        .CounterType = objV31UserTypeCounter.CounterType
        .Count = objV31UserTypeCounter.Count
      End With
      Return objV40UserTypeCounter
    End Function
    ''' <summary>
    ''' サイズカウンタをV31からv40へ変換
    ''' </summary>
    ''' <param name="objV31UserSizeCounter">変換元データ</param>
    ''' <param name="objV40UserSizeCounter">変換先データ(nothingあり)</param>
    ''' <returns>戻り値：CSizeCounter失敗成功どちらでも返す</returns>
    Public Shared Function ConvertSizeCounter(ByVal objV31UserSizeCounter As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef objV40UserSizeCounter As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

      ' Same pattern for one size counter: a new object is created only when none is given, then
      ' SizeCode and Count are copied.
      If objV40UserSizeCounter Is Nothing Then
        objV40UserSizeCounter = New v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
      End If
      With objV40UserSizeCounter
        .SizeCode = objV31UserSizeCounter.SizeCode
        .Count = objV31UserSizeCounter.Count
      End With
      Return objV40UserSizeCounter
    End Function

  End Class
End Namespace
