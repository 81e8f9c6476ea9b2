' Converts user-auth user records from the V5211 object model into V521 objects. It can either
' build a new destination collection or overwrite chosen entries of an existing one.
' CreateCollection and MoveCollection pass each record to ConvertItem. ConvertItem builds the user
' setting through ConvertAuthUserSetting, copies card authentication data, rebuilds the counter
' lists with ConvertTypeCounter and ConvertSizeCounter, and seeds the refer-licence settings. Copy
' and print limits are handed to CCommon together with the application option, and no monochrome
' flag is taken here.
Option Strict On
Option Explicit On

Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DestParameter = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V5211toV521.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V5211toV521.UserAuth
  Public Class CUser

    ''' <summary>
    ''' コレクション作成
    ''' </summary>
    ''' <param name="sourceList">元コレクション</param>
    ''' <returns>変換後コレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As CAppOption) As DestUserAuth.CUserInfoCollection

      Dim newCollection As New DestUserAuth.CUserInfoCollection()

      ' One new destination entry is made per source item, in order. A Nothing source item adds a
      ' Nothing entry.
      For Each sourceItem As SrcUserAuth.CUserInfo In sourceList
        newCollection.Add(ConvertItem(sourceItem, Nothing, oAppOption))
      Next

      Return newCollection
    End Function

    ''' <summary>
    ''' アイテム移行
    ''' </summary>
    ''' <param name="sourceList">移行元コレクション</param>
    ''' <param name="destList">移行先コレクション</param>
    ''' <param name="intStartIndex">移行開始インデックス</param>
    ''' <returns>作成リストの件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, _
                              ByRef destList As DestUserAuth.CUserInfoCollection, _
                              ByVal intStartIndex As Integer, _
                              ByVal oAppOption As CAppOption) As Integer

      ' SearchIndex gathers the destination positions open to overwrite, and cnt is its length.
      ' idx counts the source items written and is returned at the end.
      Dim i As Integer = 0
      Dim cnt As Integer = 0
      Dim SearchIndex() As Integer = Nothing
      Dim idx As Integer = 0

      With destList
        ' This only runs when at least one destination item remains from intStartIndex. For
        ' example, with Count 5, a start of 4 scans item 4, while a start of 5 returns 0.
        If intStartIndex < .Count Then
          ' Only entries flagged Appended or Modified become slots, in ascending index order. For
          ' example, flags Modified, other, Appended from the start index give slots at start and
          ' start+2.
          For i = intStartIndex To .Count - 1
            Select Case CType(.Item(i), DestUserAuth.CUserInfo).EditFlag
              Case DestCommon.CEnumDefine.EEditFlag.Appended
                ' 作成時

              Case DestCommon.CEnumDefine.EEditFlag.Modified
                ' 既存編集時

              Case Else
                Continue For

            End Select

            ' Grows the array by one per hit and keeps the earlier entries.
            ReDim Preserve SearchIndex(cnt)
            SearchIndex(cnt) = i

            cnt += 1
          Next

          If cnt > 0 Then

            ' The Nth NonEdit, LoadEdited or Delete source item is written into the Nth collected
            ' slot, so both sequences must be in the same order. Once the slots are used up, the
            ' remaining matching source items are skipped.
            For Each sourceItem As SrcUserAuth.CUserInfo In sourceList
              ' Only Registered, Modified or Deleted sources are paired with slots. For example,
              ' three slots and sources Deleted, other, Registered write two slots and return 2,
              ' leaving the third slot untouched.
              Select Case sourceItem.EditFlag
                Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Deleted
                  If idx >= cnt Then Exit For
                  ' The destination object at the slot is filled in place, so ConvertItem's return
                  ' value is not used.
                  ConvertItem(sourceItem, .Item(SearchIndex(idx)), oAppOption)
                  idx += 1

                Case Else
                  '処理なし

              End Select
            Next

          End If

        End If

      End With

      ' The result is 0 when the start index is past the end, when no slot qualifies, or when no
      ' source item matches.
      Return idx
    End Function


    ''' <summary>
    ''' エレメント変換
    ''' </summary>
    ''' <param name="source">変換元エレメント</param>
    ''' <param name="dest">変換先エレメント</param>
    ''' <returns>変換後エレメント</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo, _
                                       ByVal dest As DestUserAuth.CUserInfo, _
                                       ByVal oAppOption As CAppOption) As DestUserAuth.CUserInfo

      ' A Nothing source yields Nothing and leaves dest untouched.
      If source Is Nothing Then

        Return Nothing

      End If

      ' A supplied dest, as from MoveCollection, is filled and returned. Otherwise a new user
      ' object is created.
      If dest Is Nothing Then
        dest = New DestUserAuth.CUserInfo()
      End If

      Dim i As Integer
      Dim v As Integer
      Dim ReferGroup As DestParameter.CUserReferLicenceGroup

      With dest
        ' AuthUserSetting is always replaced by a newly built object, since Nothing is passed as
        ' its target.
        .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

        If source.UserAuthData IsNot Nothing Then
          With .UserAuthData
            ' Authentication data is copied only for "CardAuth", into the UserAuthData object that
            ' dest already holds. For any other method, or a Nothing source block, dest keeps its
            ' existing values.
            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
              .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
              .AuthNo = source.UserAuthData.AuthNo
              .AuthDataSize = source.UserAuthData.AuthDataSize
              .AuthData = source.UserAuthData.AuthData
              .CardType = source.UserAuthData.CardType
            End If
          End With
        End If

        ' Without a source counter block, both the counter copy and the refer-licence seeding
        ' below are skipped.
        If source.AuthCounter IsNot Nothing Then
          .AuthCounter = New DestParameter.CAuthCounter()

          With .AuthCounter
            .AuthNo = source.AuthCounter.AuthNo
            .UserType = source.AuthCounter.UserType

            i = 0

            ' The list is replaced by a new collection of new counter objects, one per source
            ' entry. An empty source list gives an empty collection, and the next four lists
            ' follow the same pattern.
            .TotalCounterList = New DestParameter.CTypeCounterCollection()
            For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
              Dim counter As DestParameter.CTypeCounter = Nothing
              .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), counter))
            Next

            .CopyCounterList = New DestParameter.CTypeCounterCollection()
            For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
              Dim counter As DestParameter.CTypeCounter = Nothing
              .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), counter))
            Next

            .PrintCounterList = New DestParameter.CTypeCounterCollection()
            For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
              Dim counter As DestParameter.CTypeCounter = Nothing
              .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), counter))
            Next

            .ScanFaxCounterList = New DestParameter.CTypeCounterCollection()
            For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
              Dim counter As DestParameter.CTypeCounter = Nothing
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), counter))
            Next

            .TotalSizeCounterList = New DestParameter.CSizeCounterCollection()
            For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
              Dim counter As DestParameter.CSizeCounter = Nothing
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), counter))
            Next
          End With

          ' This acts on the AuthUserSetting built at the top of this method, whose ReferLicence
          ' is not filled by ConvertAuthUserSetting. The level setting gets SetDefault.
          With .AuthUserSetting.ReferLicence.ReferLevelSetting
            .SetDefault()
          End With

          With .AuthUserSetting.ReferLicence.ReferGroupSetting
            ' Appends twenty groups numbered "1" to "20" to ReferGroupList; nothing is removed
            ' from the list first.
            For v = 1 To 20

              ReferGroup = New DestParameter.CUserReferLicenceGroup()
              ReferGroup.ReferGroupNo = v.ToString()
              .ReferGroupList.Add(ReferGroup)
            Next
          End With


        End If

        ' CCommon.GetEditFlag translates the edit flag between the two enum sets.
        .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        .IsExecuteCounterClear = source.IsExecuteCounterClear

      End With

      Return dest
    End Function

    ''' <summary>
    ''' 認証ユーザー設定変換
    ''' </summary>
    ''' <param name="source">変換前</param>
    ''' <param name="dest">変換後</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParameter.CAuthUserSetting, _
                                   ByRef dest As DestParameter.CAuthUserSetting, _
                                   ByVal oAppOption As CAppOption) As DestParameter.CAuthUserSetting

      ' Because dest is ByRef, a caller passing a Nothing variable also receives the new object.
      If dest Is Nothing Then
        dest = New DestParameter.CAuthUserSetting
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

        ' ColorSend and FunctionLimit are written into sub-objects that dest already exposes;
        ' neither is created here.
        With .ColorSend
          .IsSend = source.ColorSend.IsSend
        End With

        With .FunctionLimit
          .IsEnablePrint = source.FunctionLimit.IsEnablePrint
          .IsEnableScan = source.FunctionLimit.IsEnableScan
          .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
          .IsEnableCopy = source.FunctionLimit.IsEnableCopy
          .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
          .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
          ' Copy and print limits go through CCommon.ConvertFunctionLimitV5211toV521forPrint with
          ' the application option. The scan and fax-send limits below are copied unchanged.
          .EnableCopy2 = CCommon.ConvertFunctionLimitV5211toV521forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
          .EnablePrint2 = CCommon.ConvertFunctionLimitV5211toV521forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
          .EnableScan2 = source.FunctionLimit.EnableScan2
          .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
        End With
      End With

      Return dest
    End Function

    ''' <summary>
    ''' Copies CounterType and Count, and creates dest first when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter, _
                                              ByRef dest As DestParameter.CTypeCounter) As DestParameter.CTypeCounter

      If dest Is Nothing Then
        dest = New DestParameter.CTypeCounter
      End If

      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With

      Return dest
    End Function

    ''' <summary>
    ''' Follows the same pattern for size counters, copying SizeCode and Count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter, _
                                              ByRef dest As DestParameter.CSizeCounter) As DestParameter.CSizeCounter

      If dest Is Nothing Then
        dest = New DestParameter.CSizeCounter
      End If

      With dest
        .SizeCode = source.SizeCode
        .Count = source.Count
      End With

      Return dest
    End Function

  End Class

End Namespace
