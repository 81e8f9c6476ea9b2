' Converts V42 user authentication records into V53 user records, either as a new collection or by
' overwriting chosen slots of an existing V53 collection. Both paths go through ConvertItem.
' ConvertItem first builds a fresh AuthUserSetting with ConvertAuthUserSetting, then writes card
' data and refer-licence settings into that object, so this order must be kept. Counter lists are
' rebuilt item by item with ConvertTypeCounter and ConvertSizeCounter, and the edit flag is
' translated by CCommon.GetEditFlag. The CAppOption passed in decides whether enabled print, send,
' scan, copy and fax functions become colour or black-only permissions.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V42toV53.UserAuth
  Public Class CUser

#Region "Method"

#Region "Create"
    ''' <summary>
    ''' ユーザー情報コレクションを作成する
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <param name="oAppOption">アプリケーション依存設定クラス</param>
    ''' <returns>変換後のコレクション</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As CAppOption) As DataObjectV53.Device.UserAuth.CUserInfoCollection
      ' ConvertItem is called with Nothing as the destination, so each source item gets its own
      ' new V53 object. The result holds one entry per source entry, in source order. An empty
      ' source gives an empty collection, and a Nothing source entry is added as Nothing.
      Dim oReturn As DataObjectV53.Device.UserAuth.CUserInfoCollection = New DataObjectV53.Device.UserAuth.CUserInfoCollection
      For Each oSource As DataObjectV42.Device.UserAuth.CUserInfo In sourceList
        oReturn.Add(ConvertItem(oSource, Nothing, oAppOption))
      Next oSource
      Return oReturn
    End Function
#End Region

#Region "Move"
    ''' <summary>
    ''' コレクションを移動する
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As CAppOption) As Integer
      ' intIndexArray collects, in ascending order, the destination positions that may be
      ' overwritten. intArrayCount is its length. intNewItemCount counts the slots filled so far
      ' and is also the return value.
      Dim intIndexArray() As Integer = Nothing
      Dim intArrayCount As Integer = 0
      Dim intNewItemCount As Integer = 0

      ' oTempList refers to the same collection object as destList, so ConvertItem edits
      ' destList's items in place; destList itself is never reassigned.
      Dim oTempList As DataObjectV53.Device.UserAuth.CUserInfoCollection = destList
      ' Slots are gathered only when intStartIndex is below Count; otherwise nothing is
      ' written and 0 is returned.
      If intStartIndex < oTempList.Count Then
        ' Only slots flagged Modified or Deleted can be reused; other flags are passed over.
        ' Example: Count 5, intStartIndex 2, and flags at 2..4 of Modified, Registered, Deleted
        ' give slots 2 and 4.
        For intIndex As Integer = intStartIndex To oTempList.Count - 1
          Select Case oTempList(intIndex).EditFlag
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
              ReDim Preserve intIndexArray(intArrayCount)
              intIndexArray(intArrayCount) = intIndex
              intArrayCount = intArrayCount + 1
          End Select
        Next
        If intArrayCount > 0 Then
          ' Sources are taken in order, and only when flagged Registered, Modified or Appended.
          ' Continuing the example, sources Appended, Deleted, Modified, Registered fill slot 2,
          ' skip the Deleted one, and fill slot 4. The loop then exits at the Registered item
          ' because both slots are used, and 2 is returned.
          For Each oSource As DataObjectV42.Device.UserAuth.CUserInfo In sourceList
            Select Case oSource.EditFlag
              Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                   DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                If intNewItemCount >= intArrayCount Then Exit For
                ' The return value is ignored because ConvertItem writes into the existing slot
                ' item it is given.
                ConvertItem(oSource, oTempList(intIndexArray(intNewItemCount)), oAppOption)
                intNewItemCount = intNewItemCount + 1
            End Select
          Next
        End If
      End If
      oTempList = Nothing
      Return intNewItemCount
    End Function
#End Region

#Region "Convert Item"
    ''' <summary>
    ''' アイテムコンバート
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As CAppOption) As DataObjectV53.Device.UserAuth.CUserInfo

      ' A Nothing source yields Nothing and leaves dest untouched. Otherwise dest is filled in
      ' place and returned, or a new object is created and returned when dest is Nothing.
      If source Is Nothing Then Return Nothing
      If dest Is Nothing Then
        dest = New DataObjectV53.Device.UserAuth.CUserInfo
      End If
      Dim oTemp As DataObjectV53.Device.UserAuth.CUserInfo = dest
      With oTemp
        ' Passing Nothing makes ConvertAuthUserSetting create a new setting, so any
        ' AuthUserSetting that dest already had is replaced. This must run before the card-data
        ' and refer-licence steps below, which write into this new object.
        .AuthUserSetting = ConvertAuthUserSetting( _
                                  source.AuthUserSetting, _
                                  Nothing, _
                                  oAppOption)

        If source.UserAuthData IsNot Nothing Then
          With oTemp.UserAuthData
            ' User auth data is copied only for the card method. For any other method,
            ' dest.UserAuthData keeps its current values, and the card data inside AuthUserSetting
            ' is not copied either.
            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
              .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
              .AuthNo = source.UserAuthData.AuthNo
              .AuthDataSize = source.UserAuthData.AuthDataSize
              .AuthData = source.UserAuthData.AuthData
              .CardType = source.UserAuthData.CardType
              dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
            End If
          End With
        End If

        If source.AuthCounter IsNot Nothing Then
          ' A new counter object replaces the existing one, and every list is rebuilt from scratch
          ' with fresh element copies in source order. When source.AuthCounter is Nothing, dest
          ' keeps its current counters.
          .AuthCounter = New DataObjectV53.Device.UserAuth.Parameter.CAuthCounter
          With .AuthCounter
            .AuthNo = source.AuthCounter.AuthNo
            .UserType = source.AuthCounter.UserType
            Dim i As Integer = 0
            .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
            Next
            .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
            Next
            .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
            Next
            .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
            Next
            .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
            For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
            Next
          End With
        End If

        ' Only the refer level comes from the source; the source's group setting is not copied.
        With oTemp.AuthUserSetting.ReferLicence.ReferLevelSetting
          .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
          .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
        End With
        With oTemp.AuthUserSetting.ReferLicence.ReferGroupSetting
          Dim oReferGroup As DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
          ' Group numbers "1" through "20" are appended to the group list of the AuthUserSetting
          ' created above, one new group per number, whatever the source holds.
          For i As Integer = 1 To 20
            oReferGroup = New DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
            oReferGroup.ReferGroupNo = i.ToString
            .ReferGroupList.Add(oReferGroup)
          Next i
        End With
        ' Source and destination use separate edit-flag enumerations, so the flag is translated
        ' rather than assigned.
        .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV53.Common.CCommon.GetEditFlag(source.EditFlag)
        .IsExecuteCounterClear = source.IsExecuteCounterClear
      End With

      Return dest
    End Function

    ''' <summary>
    ''' Copies a V42 auth user setting into dest, creating dest when it is Nothing; because dest is
    ''' ByRef, the caller's variable receives the new object. Source and its FunctionLimit and quota
    ''' sub-objects must not be Nothing. Dest's sub-objects are written into, not recreated.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting( _
      ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, _
      ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
      ByVal oAppOption As CAppOption) As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
      If dest Is Nothing Then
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
        ' 変換前データはカードユーザー名があるかでSynchronizedTrackの有無が決まることに合わせる
        If (Not String.IsNullOrEmpty(.TrackName)) Then
          .SynchronizedTrack = "On"
        Else
          .SynchronizedTrack = "Off"
        End If

        ' NewPS V3.0:: 特殊機能制限設定の値の持ち方変更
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
          ' Each of the five functions below maps its Boolean to a three-valued string. False
          ' gives "Off". True gives "All" when BulkFunctionConvertTrueIsColor is set and
          ' "BlackOnly" otherwise. Example: IsEnableCopy True with the option False yields
          ' EnableCopy2 "BlackOnly". The other flags copied above keep only their Boolean.
          If source.FunctionLimit.IsEnablePrint = True Then
            If oAppOption.BulkFunctionConvertTrueIsColor = True Then
              .EnablePrint2 = "All"
            Else
              .EnablePrint2 = "BlackOnly"
            End If
          Else
            ' False で格納
            .EnablePrint2 = "Off"
          End If
          If source.FunctionLimit.IsEnablePrintSend = True Then
            If oAppOption.BulkFunctionConvertTrueIsColor = True Then
              .EnablePrintSend2 = "All"
            Else
              .EnablePrintSend2 = "BlackOnly"
            End If
          Else
            ' False で格納
            .EnablePrintSend2 = "Off"
          End If
          If source.FunctionLimit.IsEnableScan = True Then
            If oAppOption.BulkFunctionConvertTrueIsColor = True Then
              .EnableScan2 = "All"
            Else
              .EnableScan2 = "BlackOnly"
            End If
          Else
            ' False で格納
            .EnableScan2 = "Off"
          End If
          If source.FunctionLimit.IsEnableCopy = True Then
            If oAppOption.BulkFunctionConvertTrueIsColor = True Then
              .EnableCopy2 = "All"
            Else
              .EnableCopy2 = "BlackOnly"
            End If
          Else
            ' False で格納
            .EnableCopy2 = "Off"
          End If
          If source.FunctionLimit.IsEnableFaxSend = True Then
            If oAppOption.BulkFunctionConvertTrueIsColor = True Then
              .EnableFaxSend2 = "All"
            Else
              .EnableFaxSend2 = "BlackOnly"
            End If
          Else
            ' False で格納
            .EnableFaxSend2 = "Off"
          End If
        End With
        '''''''''''NewPS V3.0::''''''''''''''''''''''''''''''''''''''''''''
        With .TotalPrint
          ' Print and box quotas are copied value for value, with no range checks or conversion.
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
      End With
      Return dest
    End Function

    ''' <summary>
    ''' Copies one counter entry into dest, creating dest when it is Nothing. ConvertItem always
    ''' passes Nothing, so each list element is a new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter( _
      ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
      ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
      If dest Is Nothing Then
        dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
      End If
      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With
      Return dest
    End Function

    ''' <summary>
    ''' Works the same way as ConvertTypeCounter, but for size-coded counters.
    ''' </summary>
    Public Shared Function ConvertSizeCounter( _
      ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
      ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
      If dest Is Nothing Then
        dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
      End If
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
