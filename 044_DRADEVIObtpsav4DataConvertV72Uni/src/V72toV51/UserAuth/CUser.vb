' Converts V72 user-authentication records into V51 ones, either into a new collection or into
' reusable slots of an existing V51 collection. CreateCollection and MoveCollection both hand each
' record to ConvertItem. ConvertItem calls ConvertAuthUserSetting for the settings block and
' ConvertTypeCounter or ConvertSizeCounter for each counter entry. Every method is Shared and
' keeps no state between calls. A destination passed as Nothing is created on the spot, and
' EditFlag values decide which source records move and which destination slots may be overwritten.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV51.Common

Imports V51Auth = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports V51Param = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports V72Auth = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports V72Param = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter

Namespace V72toV51.UserAuth
Public Class CUser

    ''' <summary>
    ''' 新規でコレクションを作成し、旧コレクションからデータを移送する
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns>移送後のコレクション</returns>
    Public Shared Function CreateCollection(ByVal sourceList As V72Auth.CUserInfoCollection, ByVal oAppOption As CAppOption) As V51Auth.CUserInfoCollection
        Dim dtInfo As V72Auth.CUserInfo = Nothing
        Dim dest As New V51Auth.CUserInfoCollection()

        ' Each item gets Nothing as its destination, so every record is a fresh V51 object. An
        ' empty source gives an empty collection, and a Nothing element is added as Nothing
        ' because ConvertItem returns Nothing for it.
        For Each dtInfo In sourceList
            dest.Add(ConvertItem(dtInfo, Nothing, oAppOption))
        Next

        Return dest

    End Function

    ''' <summary>
    ''' 旧コレクションの指定位置から新コレクションに空きがある限り移送する
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns>移送数量</returns>
    Public Shared Function MoveCollection( _
            ByVal sourceList As V72Auth.CUserInfoCollection, _
            ByRef destList As V51Auth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As CAppOption) As Integer
        Dim dtInfo As V72Auth.CUserInfo = Nothing
        Dim arrEmpty As Integer() = Nothing
        Dim intCount As Integer = 0
        Dim intMigrateCount As Integer = 0
        Dim idx As Integer


        With destList
            ' A start index at or past the end of destList leaves the list untouched and returns
            ' 0.
            If intStartIndex < .Count Then

                ' Gathers the indices of slots whose EditFlag is 2 or 4, growing arrEmpty one
                ' element at a time. Example: Count 5, start 1, flags at indices 1 to 4 of 0, 2,
                ' 4, 1 give arrEmpty {2, 3} and intCount 2.
                For idx = intStartIndex To .Count - 1
                    Select Case .Item(idx).EditFlag
                        Case 2, 4
                            ReDim Preserve arrEmpty(intCount)
                            arrEmpty(intCount) = idx
                            intCount += 1
                    End Select
                Next idx


                If intCount > 0 Then

                    ' Only source records with EditFlag 0, 1 or 3 use a slot; other records are
                    ' skipped. The loop stops once every slot is used. With the two slots above
                    ' and three eligible records, the first two records go to indices 2 and 3 and
                    ' 2 is returned.
                    For Each dtInfo In sourceList
                        Select Case dtInfo.EditFlag
                            Case 0, 1, 3
                                If intMigrateCount >= intCount Then Exit For
                                ' The slot object is changed in place, so the returned reference
                                ' is not needed. destList itself is never reassigned.
                                ConvertItem(dtInfo, .Item(arrEmpty(intMigrateCount)), oAppOption)
                                intMigrateCount += 1
                        End Select
                    Next dtInfo

                End If
            End If

        End With

        Return intMigrateCount

    End Function

    ''' <summary>
    ''' 項目の移送
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns>移送後の項目</returns>
    Public Shared Function ConvertItem(ByVal source As V72Auth.CUserInfo, _
                                       ByVal dest As V51Auth.CUserInfo, _
                                       ByVal oAppOption As CAppOption) As V51Auth.CUserInfo

        ' A Nothing source yields Nothing.
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then
            dest = New V51Auth.CUserInfo()
        End If

        With dest
            ' A new settings object is built here, so any settings already on a reused slot are
            ' replaced rather than merged.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' アクセスコントロールモード の場合
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' Must come after the conversion above, which would otherwise replace the
                        ' settings object holding this card data.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If

                End With
            End If

            ' The counter block is rebuilt only when the source has one; otherwise dest keeps
            ' whatever counter it already had. Each of the five lists below is replaced by a new
            ' collection and filled in source order.
            If Not source.AuthCounter Is Nothing Then
                .AuthCounter = New V51Param.CAuthCounter
                Dim auth As V51Param.CAuthCounter = .AuthCounter
                Dim ix As Integer = 0

                auth.AuthNo = source.AuthCounter.AuthNo
                auth.UserType = source.AuthCounter.UserType

                auth.TotalCounterList = New V51Param.CTypeCounterCollection

                For ix = 0 To source.AuthCounter.TotalCounterList.Count - 1
                    auth.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(ix), Nothing))
                Next

                auth.CopyCounterList = New V51Param.CTypeCounterCollection

                For ix = 0 To source.AuthCounter.CopyCounterList.Count - 1
                    auth.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(ix), Nothing))
                Next

                auth.PrintCounterList = New V51Param.CTypeCounterCollection

                For ix = 0 To source.AuthCounter.PrintCounterList.Count - 1
                    auth.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(ix), Nothing))
                Next

                auth.ScanFaxCounterList = New V51Param.CTypeCounterCollection

                For ix = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                    auth.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(ix), Nothing))
                Next

                auth.TotalSizeCounterList = New V51Param.CSizeCounterCollection

                For ix = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                    auth.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(ix), Nothing))
                Next
            End If

            ' Refer-level values are applied to the settings object created above.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' 初期値の設定
                Dim referLicence As V51Param.CUserReferLicenceGroup
                ' Appends 20 groups numbered "1" to "20" with default values; group values from
                ' the source are not copied here.
                For i As Integer = 1 To 20
                    referLicence = New V51Param.CUserReferLicenceGroup()
                    referLicence.ReferGroupNo = i.ToString()
                    .ReferGroupList.Add(referLicence)
                Next
            End With

            ' The edit flag goes through CCommon.GetEditFlag rather than being copied unchanged.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With


        Return dest

    End Function


	''' <summary>
	''' source is read without a Nothing check, so it must be present. dest is ByRef, so when
	''' Nothing is passed the new object is also written back to the caller's variable.
	''' </summary>
	Public Shared Function ConvertAuthUserSetting(ByVal source As V72Param.CAuthUserSetting, _
                                                  ByRef dest As V51Param.CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption) As V51Param.CAuthUserSetting
		If dest Is Nothing Then
			dest = New V51Param.CAuthUserSetting()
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
			With .TotalPrint
				.Limit = source.TotalPrint.Limit
				.IsLimitOn = source.TotalPrint.IsLimitOn
			End With    ' .TotalPrint
			With .BwPrint
				.IsLimitOn = source.BwPrint.IsLimitOn
				.IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
			End With    ' .BwPrint
			With .ColorPrint
				.IsLimitOn = source.ColorPrint.IsLimitOn
				.IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
			End With    ' .ColorPrint
			' This copied value is later overwritten with True, so the source flag has no effect
			' on the result.
			.ColorSend.IsSend = source.ColorSend.IsSend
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
				'' 2013.01.16 データ移送対応
				.EnableCopy2 = CCommon.ConvertFunctionLimitV72toV51forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
				.EnablePrint2 = CCommon.ConvertFunctionLimitV72toV51forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
				.EnablePrintSend2 = CCommon.ConvertFunctionLimitV72toV51forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
				.EnableScan2 = source.FunctionLimit.EnableScan2
				.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
			End With    ' .FunctionLimit
            ' プリント許可を「許可する」に設定
            .ColorSend.IsSend = True
            .ColorPrint.IsPrint = True
            .BwPrint.IsPrint = True
            ' All four box-number limit fields are copied as they are.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

		End With    ' dest

		Return dest

	End Function

    ''' <summary>
    ''' Copies the counter type and count. A Nothing dest is created and, being ByRef, also returned
    ''' to the caller's variable; ConvertItem always passes Nothing here.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V72Param.CTypeCounter, _
                                              ByRef dest As V51Param.CTypeCounter) As V51Param.CTypeCounter
        If dest Is Nothing Then
            dest = New V51Param.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, keyed by the paper size code instead of the counter
    ''' type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V72Param.CSizeCounter, _
                                               ByRef dest As V51Param.CSizeCounter) As V51Param.CSizeCounter
        If dest Is Nothing Then
            dest = New V51Param.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
