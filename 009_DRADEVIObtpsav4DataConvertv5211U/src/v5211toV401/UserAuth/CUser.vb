' Converts user-authentication records from the v5211 data objects into the v401 data objects, one
' user at a time. CreateCollection builds a new destination list. MoveCollection instead writes
' converted source users into existing destination entries flagged Appended or Modified at or
' after a start index. Both go through ConvertItem, which builds the settings with
' ConvertAuthUserSetting and the counter lists with ConvertTypeCounter and ConvertSizeCounter.
' String function levels in the source become booleans, and an application option decides how
' "BlackOnly" permission is treated.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV401.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter

Namespace v5211toV401.UserAuth
''' <summary>
''' Every member is Shared and the class holds no fields, so calls share no state and need no
''' particular order.
''' </summary>
Public Class CUser
    ''' <summary>
    ''' コレクション作成
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection

      Dim dest As New CUserInfoCollection

      For Each entry As SrcUserAuth.CUserInfo In sourceList
        ' A Nothing source entry adds a Nothing element, because ConvertItem returns Nothing for
        ' it, so the result always has as many elements as sourceList.
        dest.Add(ConvertItem(entry, Nothing, oAppOption))
      Next

      Return dest
    End Function
    ''' <summary>
    ''' 指定コレクション内の全項目をコレクションにコピーする
    ''' コレクション内の追加・置換要素分を末尾からコピーする
    ''' </summary>
    ''' <param name="sourceList">コピー元コレクション</param>
    ''' <param name="destList">コピー先コレクション</param>
    ''' <param name="intStartIndex">コピー開始インデックス</param>
    ''' <returns>コレクションにコピーされた数</returns>
    ''' <remarks>1要素でもコレクションに追加されていた場合はサフィックス更新済みと見做す</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
      Dim poolIndex As Integer
      ' poolIndexes grows by one slot per qualifying destination entry through ReDim Preserve and
      ' stays Nothing when none qualify, which the poolCount check below guards.
      Dim poolIndexes() As Integer = Nothing
      Dim poolCount As Integer = 0
      Dim destIndex As Integer = 0

      'コレクション内の終わりから調査、追加・置換要素のインデックスをプールする
      With destList
        ' Nothing is pooled or copied unless at least one entry lies at or after intStartIndex,
        ' so a start past the last entry returns 0.
        If intStartIndex <= .Count - 1 Then
          ' Indexes are pooled in ascending order, so the first qualifying source user fills the
          ' lowest pooled entry. Example: start 2 with entries 2 to 4 flagged Modified,
          ' Registered, Appended gives the pool {2, 4}.
          For i As Integer = intStartIndex To .Count - 1
            Select Case .Item(i).EditFlag
              Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                ReDim Preserve poolIndexes(poolCount)
                poolIndexes(poolCount) = i

                poolCount += 1
              Case Else

            End Select
          Next

          '追加・置換要素が見つかった場合、各要素をプールの順番でコピー
          If poolCount > 0 Then
            ' Source entries with any other edit flag are skipped and use no slot. Once the pooled
            ' slots are used up, the remaining qualifying entries are skipped.
            For Each entry As SrcUserAuth.CUserInfo In sourceList
              Select Case entry.EditFlag
                Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Appended, SrcCommon.CEnumDefine.EEditFlag.Modified
                  If destIndex >= poolCount Then Exit For
                  ' ConvertItem fills the existing destination object in place, so its return
                  ' value can be dropped; the entry keeps its position in destList, and its edit
                  ' flag is replaced with the mapped source flag.
                  ConvertItem(entry, .Item(poolIndexes(destIndex)), oAppOption)

                  destIndex += 1
              End Select
            Next
          End If
        End If
      End With

      ' The result is the smaller of the pool size and the number of Registered, Appended or
      ' Modified source users; a pool of 2 with 3 such users returns 2.
      Return destIndex
    End Function
    ''' <summary>
    ''' 型変換処理（アイテム）
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo _
                                       , ByVal dest As CUserInfo _
                                       , ByVal oAppOption As CAppOption _
                                       ) As CUserInfo

      ' A Nothing source yields Nothing and leaves any supplied dest untouched.
      If source Is Nothing Then
        Return Nothing
      End If

      ' A supplied dest is updated in place, so members not assigned below keep their previous
      ' values.
      If dest Is Nothing Then
        dest = New CUserInfo
      End If

      With dest
        ' Nothing is passed as the target, so AuthUserSetting is always a newly built object and
        ' any setting already on dest is discarded; source.AuthUserSetting is read without a check
        ' and must be set.
        .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

        If Not source.UserAuthData Is Nothing Then
          With .UserAuthData
            ' Card data is copied only when the method is exactly "CardAuth"; for any other
            ' method, dest.UserAuthData keeps whatever it already held.
            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
              .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
              .AuthNo = source.UserAuthData.AuthNo
              .AuthDataSize = source.UserAuthData.AuthDataSize
              .AuthData = source.UserAuthData.AuthData
              .CardType = source.UserAuthData.CardType
            End If
          End With
        End If

        If Not source.AuthCounter Is Nothing Then
          ' The counter block is rebuilt from scratch: each of the five lists gets new converted
          ' copies in source order, so an empty source list gives an empty list. The source lists
          ' are read through Count and must not be Nothing.
          .AuthCounter = New CAuthCounter
          With .AuthCounter
            .AuthNo = source.AuthCounter.AuthNo
            .UserType = source.AuthCounter.UserType

            Dim i As Integer = 0

            .TotalCounterList = New CTypeCounterCollection
            For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
            Next

            .CopyCounterList = New CTypeCounterCollection
            For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
            Next

            .PrintCounterList = New CTypeCounterCollection
            For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
            Next

            .ScanFaxCounterList = New CTypeCounterCollection
            For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
            Next
            .TotalSizeCounterList = New CSizeCounterCollection
            For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
            Next
          End With
          '2011/09/09 Add Start ------------------------------------------------------------------------
          '5.0の制約変更に伴い、デフォルト値(All)を設定する
          '---5.0は「グループに所属し、且つ参照不可」の設定が可能なため変換時に初期値にする
          With .AuthUserSetting.ReferLicence.ReferLevelSetting
            ' This reset and the group list below run only when the source user has an
            ' AuthCounter, and they act on the AuthUserSetting built at the top of this method.
            .SetDefault()
          End With

          With .AuthUserSetting.ReferLicence.ReferGroupSetting
            ' Appends 20 group entries whose numbers are the strings "1" through "20", onto the
            ' setting object created earlier in this call.
            For i As Integer = 1 To 20
              Dim referLicece As New CUserReferLicenceGroup
              referLicece.ReferGroupNo = i.ToString
              .ReferGroupList.Add(referLicece)
            Next
          End With
          '2011/09/09 Add End --------------------------------------------------------------------------
        End If

        ' CCommon.GetEditFlag maps the v5211 flag; this overwrites any Appended or Modified flag a
        ' reused dest carried when MoveCollection chose it.
        .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        .IsExecuteCounterClear = source.IsExecuteCounterClear
      End With

      Return dest
    End Function
    ''' <summary>
    ''' 型変換処理（AuthUserSetting)
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParameter.CAuthUserSetting _
                                                  , ByRef dest As CAuthUserSetting _
                                                  , ByVal oAppOption As CAppOption _
                                                  ) As CAuthUserSetting
      ' dest is ByRef, so a caller passing a variable gets the new object back; ConvertItem passes
      ' Nothing, so it always gets a new one. source, its ColorSend and its FunctionLimit are read
      ' without checks and must not be Nothing.
      If dest Is Nothing Then
        dest = New CAuthUserSetting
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

        With .ColorSend
          .IsSend = source.ColorSend.IsSend
        End With

        ' Of these copies, only IsEnablePrintSend and IsEnableScanToUsb reach the result; the
        ' other four are overwritten below from the string levels.
        With .FunctionLimit
          .IsEnablePrint = source.FunctionLimit.IsEnablePrint
          .IsEnableScan = source.FunctionLimit.IsEnableScan
          .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
          .IsEnableCopy = source.FunctionLimit.IsEnableCopy
          .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
          '------2010.02.25 -- implement: ScanToUsb(FromCommonToAdvanced.UsbScan) START
          .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
          '------2010.02.25 -- implement: ScanToUsb(FromCommonToAdvanced.UsbScan) END
        End With
        ' Each string level maps the same way: "All" gives True, "BlackOnly" gives the application
        ' option's value, and any other value, including Nothing, gives False. Example:
        ' EnablePrint2 "BlackOnly" with the option False makes IsEnablePrint False even when the
        ' source boolean was True.
        With source.FunctionLimit
          '出力制限
          If .EnablePrint2 = "BlackOnly" Then
            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
              dest.FunctionLimit.IsEnablePrint = True
            Else
              dest.FunctionLimit.IsEnablePrint = False
            End If
          ElseIf .EnablePrint2 = "All" Then
            dest.FunctionLimit.IsEnablePrint = True
          Else
            dest.FunctionLimit.IsEnablePrint = False
          End If

          'コピー制限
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

          'スキャン制限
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

          'FAX送信制限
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
        End With

        '---2010.08.20 ColorSend.IsSend プロパティを常にTrueに変更
        dest.ColorSend.IsSend = True
        ' Both print flags and the send flag are set True regardless of the source, so the
        ' ColorSend value copied above never reaches the result.
        dest.ColorPrint.IsPrint = True
        dest.BwPrint.IsPrint = True
        '---2010.08.20 ColorSend.IsSend プロパティを常にTrueに変更

      End With

      Return dest
    End Function
    ''' <summary>
    ''' 型変換処理（TypeCounter)
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter _
                                              , ByRef dest As CTypeCounter _
                                              ) As CTypeCounter

      ' Only the type and count carry over; with a supplied dest, its other members keep their
      ' values.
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
    ''' 型変換処理（SizeCounter)
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter _
                                              , ByRef dest As CSizeCounter _
                                              ) As CSizeCounter

      ' Follows the same pattern as ConvertTypeCounter, carrying the size code and count into a
      ' supplied or newly created counter.
      If dest Is Nothing Then
        dest = New CSizeCounter
      End If

      With dest
        .SizeCode = source.SizeCode
        .Count = source.Count

      End With

      Return dest
    End Function
End Class
End Namespace
