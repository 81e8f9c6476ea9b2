' Converts user-authentication data from the V345 object model to the V74 model. CreateCollection
' builds a new V74 collection, while MoveCollection writes converted users into chosen entries of
' an existing destination collection. Both hand each user to ConvertItem. ConvertItem calls
' ConvertAuthUserSetting for the settings block and ConvertTypeCounter or ConvertSizeCounter for
' each counter entry. The CAppOption argument is passed down unchanged until
' ConvertAuthUserSetting, where it decides how permission booleans become three-state strings. The
' class keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345


Namespace V345toV74.UserAuth

  Public Class CUser

#Region "共通API"

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  CUserInfoCollectionに変換する
    ''' </summary>
    ''' <param name="sourceList">標準仕様データオブジェクト入力</param>
    ''' <return>拡張仕様データオブジェクト</return>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Public Shared Function CreateCollection(sourceList As V345.Device.UserAuth.CUserInfoCollection, oAppOption As CAppOption) As V74.Device.UserAuth.CUserInfoCollection

      ' The result gets one entry per source element, in source order, and an empty source gives
      ' an empty collection.
      Dim res As New V74.Device.UserAuth.CUserInfoCollection

      '情報を丸コピー
      For Each _source As V345.Device.UserAuth.CUserInfo In sourceList

        ' Passing Nothing as the destination makes ConvertItem create a new V74 object. A Nothing
        ' source element adds Nothing to the result.
        res.Add(ConvertItem(_source, Nothing, oAppOption))

      Next

      Return res

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  CUserInfoCollectionに変換する
    ''' </summary>
    ''' <param name="sourceList">標準仕様データオブジェクト入力</param>
    ''' <param name="destList">移送先となる機能拡張仕様オブジェクト情報</param>
    ''' <param name="intStartIndex">移送先となる機能拡張仕様オブジェクト情報のIndex開始位置</param>
    ''' <return>変換情報数</return>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Public Shared Function MoveCollection(sourceList As V345.Device.UserAuth.CUserInfoCollection, ByRef destList As V74.Device.UserAuth.CUserInfoCollection, intStartIndex As Integer, oAppOption As CAppOption) As Integer

      ' Holds the destination indexes that will receive converted users. It stays Nothing until
      ' the first qualifying index is found.
      Dim aryIndex() As Integer = Nothing
      Dim intItemCount As Integer = 0
      ' Counts the slots filled so far; it also indexes the next free slot in aryIndex and is the
      ' value returned.
      Dim intArraySize As Integer = 0

      '開始の index はデバイス情報取り込みされた件数以降。
      With destList

        ' Runs only when intStartIndex is at or below the last index of destList. Otherwise nothing is
        ' written and 0 is returned.
        If intStartIndex <= .Count - 1 Then

          'Indexの位置と数量を確定。Integer()のサイズ確定
          For index As Integer = intStartIndex To .Count - 1
            ' Only Appended or Modified destination entries become target slots. For example, with
            ' 5 entries, start 2 and flags Appended, Registered, Modified at indexes 2 to 4,
            ' aryIndex becomes {2, 4} and intItemCount becomes 2.
            Select Case .Item(index).EditFlag

              Case V74.Device.Common.CEnumDefine.EEditFlag.Appended,
                    V74.Device.Common.CEnumDefine.EEditFlag.Modified

                ' The upper bound equals the current count, so the array grows by one element and
                ' Preserve keeps the indexes already stored.
                ReDim Preserve aryIndex(intItemCount)
                aryIndex(intItemCount) = index
                intItemCount += 1

              Case Else

            End Select
          Next


          ' With no target slots, sourceList is never read and 0 is returned.
          If intItemCount > 0 Then

            '更新
            For Each _source As V345.Device.UserAuth.CUserInfo In sourceList

              Select Case _source.EditFlag

                ' Source items flagged Add, UnChange or Update fill the collected slots in source
                ' order. Other flags use no slot. Qualifying items beyond the last slot are not
                ' converted.
                Case V345.Device.Common.CEnumDefine.EEditFlag.Appended,
                    V345.Device.Common.CEnumDefine.EEditFlag.Registered,
                    V345.Device.Common.CEnumDefine.EEditFlag.Modified

                  ' Stops before aryIndex would be read past its last element.
                  If intArraySize >= intItemCount Then Exit For
                  ' The existing destination object is filled in, so the return value is not
                  ' needed; its AuthUserSetting is replaced inside ConvertItem.
                  ConvertItem(_source, .Item(aryIndex(intArraySize)), oAppOption)
                  intArraySize += 1

                Case Else

              End Select
            Next

          End If

        End If

      End With

      ' Returns the number of destination entries overwritten, from 0 up to the number of slots
      ' found.
      Return intArraySize

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  CUserInfo情報のConvert
    ''' </summary>
    ''' <param name="source">元変換情報</param>
    ''' <param name="dest">先変換情報</param>
    ''' <returns>CUserInfoオブジェクト</returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertItem(source As V345.Device.UserAuth.CUserInfo, dest As V74.Device.UserAuth.CUserInfo, oAppOption As CAppOption) As V74.Device.UserAuth.CUserInfo
      ' With a Nothing source, the caller's dest is left as it was.
      If source Is Nothing Then Return Nothing

      If dest Is Nothing Then
        ' A new object is created only for CreateCollection-style calls; MoveCollection always
        ' passes an existing entry.
        dest = New V74.Device.UserAuth.CUserInfo
      End If

      With dest

        ' Runs first because later steps write CardAuthData and refer-licence values into this new
        ' setting object. Any setting the destination held before is discarded.
        .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

        'UserAuthData
        If source.UserAuthData IsNot Nothing Then
          With .UserAuthData
            ' Only the "CardAuth" method is carried over. For any other method, dest.UserAuthData
            ' keeps whatever it already held.
            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
              .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
              .AuthNo = source.UserAuthData.AuthNo
              .AuthDataSize = source.UserAuthData.AuthDataSize
              .AuthData = source.UserAuthData.AuthData
              .CardType = source.UserAuthData.CardType
              ' CardAuthData is copied here because ConvertAuthUserSetting does not copy it.
              dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
            End If
          End With
        End If

        'AuthCounter

        If source.AuthCounter IsNot Nothing Then

          ' A fresh counter object replaces any counters on dest, so each list below holds only
          ' the source entries.
          .AuthCounter = New V74.Device.UserAuth.Parameter.CAuthCounter
          With .AuthCounter
            .AuthNo = source.AuthCounter.AuthNo
            .UserType = source.AuthCounter.UserType
            Dim i As Integer = 0

            'TotalCounterList
            .TotalCounterList = New V74.Device.UserAuth.Parameter.CTypeCounterCollection
            ' The loop runs zero times when a source list is empty. Each element is converted into
            ' a new V74 counter.
            For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
            Next

            'CopyCounterList
            .CopyCounterList = New V74.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
            Next

            'PrintCounterList
            .PrintCounterList = New V74.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
            Next

            'ScanFaxCounterList
            .ScanFaxCounterList = New V74.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
            Next

            'TotalSizeCounterList
            .TotalSizeCounterList = New V74.Device.UserAuth.Parameter.CSizeCounterCollection
            For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
              ' Size counters carry a size code instead of a counter type, so they use
              ' ConvertSizeCounter.
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
            Next

          End With

        End If

        ' The refer level is copied here because ConvertAuthUserSetting leaves ReferLicence
        ' untouched.
        With .AuthUserSetting.ReferLicence.ReferLevelSetting
          .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
          .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
        End With

        With .AuthUserSetting.ReferLicence.ReferGroupSetting
          Dim cGroup As V74.Device.UserAuth.Parameter.CUserReferLicenceGroup
          ' Appends 20 groups numbered "1" to "20" as strings, whatever the source holds. No group
          ' data is read from the source.
          For i As Integer = 1 To 20
            cGroup = New V74.Device.UserAuth.Parameter.CUserReferLicenceGroup
            cGroup.ReferGroupNo = i.ToString
            .ReferGroupList.Add(cGroup)
          Next
        End With

        ' The V345 edit flag is translated by the shared helper rather than cast, because the two
        ' enums are separate types.
        .EditFlag = DataConvertV74.UnityToUnity.V345toV74.Common.CCommon.GetEditFlag(source.EditFlag)

        .IsExecuteCounterClear = source.IsExecuteCounterClear
      End With


      Return dest

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  CAuthUserSetting情報のConvert
    ''' </summary>
    ''' <param name="source">元変換情報</param>
    ''' <param name="dest">先変換情報</param>
    ''' <returns>CAuthUserSettingオブジェクト</returns>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertAuthUserSetting(source As V345.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V74.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As CAppOption) As V74.Device.UserAuth.Parameter.CAuthUserSetting
      ' dest is ByRef, so a caller passing a variable set to Nothing gets the new object back in
      ' it. ConvertItem passes a literal Nothing and uses only the return value.
      If dest Is Nothing Then
        dest = New V74.Device.UserAuth.Parameter.CAuthUserSetting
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

        ' Derived from the TrackName just copied: Nothing or "" gives "Off", and a name such as
        ' "A" gives "On".
        If Not String.IsNullOrEmpty(.TrackName) Then
          .SynchronizedTrack = "On"
        Else
          .SynchronizedTrack = "Off"
        End If

        With .FunctionLimit
          .IsEnablePrint = source.FunctionLimit.IsEnablePrint
          .IsEnableScan = source.FunctionLimit.IsEnableScan
          .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
          .IsEnableCopy = source.FunctionLimit.IsEnableCopy
          .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
          .IsEnableBox = source.FunctionLimit.IsEnableBox
          .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
          .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

          '一括変換。Colorから来るlistはカラーは有無To色numに変換する
          If source.FunctionLimit.IsEnablePrint Then
            If oAppOption.BulkFunctionConvertTrueIsColor Then
              .EnablePrint2 = "All"
            Else
              .EnablePrint2 = "BlackOnly"
            End If
          Else
            .EnablePrint2 = "Off"
          End If

          '一括変換。Colorから来るlistはカラーは有無To色numに変換する
          If source.FunctionLimit.IsEnablePrintSend Then
            If oAppOption.BulkFunctionConvertTrueIsColor Then
              .EnablePrintSend2 = "All"
            Else
              .EnablePrintSend2 = "BlackOnly"
            End If
          Else
            .EnablePrintSend2 = "Off"
          End If

          '一括変換。Colorから来るlistはカラーは有無To色numに変換する
          If source.FunctionLimit.IsEnableScan Then
            If oAppOption.BulkFunctionConvertTrueIsColor Then
              .EnableScan2 = "All"
            Else
              .EnableScan2 = "BlackOnly"
            End If
          Else
            .EnableScan2 = "Off"
          End If

          '一括変換。Colorから来るlistはカラーは有無To色numに変換する
          If source.FunctionLimit.IsEnableCopy Then
            If oAppOption.BulkFunctionConvertTrueIsColor Then
              .EnableCopy2 = "All"
            Else
              .EnableCopy2 = "BlackOnly"
            End If
          Else
            .EnableCopy2 = "Off"
          End If

          '一括変換。Colorから来るlistはカラーは有無To色numに変換する
          If source.FunctionLimit.IsEnableFaxSend Then
            If oAppOption.BulkFunctionConvertTrueIsColor Then
              .EnableFaxSend2 = "All"
            Else
              .EnableFaxSend2 = "BlackOnly"
            End If
          Else
            .EnableFaxSend2 = "Off"
          End If
        End With


        'TotalPrint
        With .TotalPrint
          ' The limit blocks below are copied field by field into the sub-objects that dest
          ' already owns, so source and dest each need these sub-objects to exist.
          .Limit = source.TotalPrint.Limit
          .IsLimitOn = source.TotalPrint.IsLimitOn
        End With
        'BwPrint
        With .BwPrint
          .IsLimitOn = source.BwPrint.IsLimitOn
          .IsPrint = source.BwPrint.IsPrint
          .Limit = source.BwPrint.Limit
        End With
        'ColorPrint
        With .ColorPrint
          .IsLimitOn = source.ColorPrint.IsLimitOn
          .IsPrint = source.ColorPrint.IsPrint
          .Limit = source.ColorPrint.Limit
        End With
        'ColorSend
        With .ColorSend
          .IsSend = source.ColorSend.IsSend
        End With
        ' ボックス保存件数制限
        With .BoxNumberLimit
          ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so either
          ' form is kept in the V74 object.
          .IsLimitOn = source.BoxNumberLimit.IsLimitOn
          .Limit = source.BoxNumberLimit.Limit
          .LimitOn = source.BoxNumberLimit.LimitOn
          .LimitValue = source.BoxNumberLimit.LimitValue
        End With
      End With


      Return dest
    End Function


    ''' <summary>
    ''' Copies the counter type and count into dest, creating it when Nothing. Because dest is
    ''' ByRef, a caller's Nothing variable receives the new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(source As V345.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V74.Device.UserAuth.Parameter.CTypeCounter) As V74.Device.UserAuth.Parameter.CTypeCounter

      If dest Is Nothing Then
        dest = New V74.Device.UserAuth.Parameter.CTypeCounter
      End If
      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With


      Return dest
    End Function

    ''' <summary>
    ''' Works like ConvertTypeCounter, but copies the paper size code in place of a counter type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(source As V345.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V74.Device.UserAuth.Parameter.CSizeCounter) As V74.Device.UserAuth.Parameter.CSizeCounter

      If dest Is Nothing Then
        dest = New V74.Device.UserAuth.Parameter.CSizeCounter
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
