' Converts user-authentication records from the V71 data objects into the V34 data objects.
' ConvertItem fills one V34 user. It calls ConvertAuthUserSetting for the settings block and
' ConvertTypeCounter and ConvertSizeCounter for each usage counter, then adds card data,
' refer-licence values and the mapped edit flag. CreateCollection converts every source user into
' a fresh collection. MoveCollection instead writes converted users into existing destination
' slots flagged Appended or Deleted. The CAppOption argument is passed down only so that
' ConvertAuthUserSetting can decide how "BlackOnly" function values become booleans.
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV34.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V71toV34.UserAuth
    ''' <summary>
    ''' DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo型クラスを
    ''' DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo型クラスに変換するユーティリティ
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection型クラスを
        ''' DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection型クラスに変換する
        ''' </summary>
        ''' <returns>DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection</returns>
        Public Shared Function CreateCollection(ByVal sourceList As V71.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As V34.Device.UserAuth.CUserInfoCollection

            ' The result always starts empty and gets one entry per source user, in source order.
            Dim aryRet As New V34.Device.UserAuth.CUserInfoCollection

            For Each pin As V71.Device.UserAuth.CUserInfo In sourceList
                ' No source entry is filtered by edit flag. Passing Nothing as dest makes
                ' ConvertItem create a new object. A Nothing source item therefore adds a Nothing
                ' entry.
                aryRet.Add(ConvertItem(pin, Nothing, oAppOption))
            Next

            Return aryRet

        End Function


        ''' <summary>
        ''' DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection型クラスを
        ''' DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection型クラスに変換する
        ''' </summary>
        ''' <returns>変換した件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As V71.Device.UserAuth.CUserInfoCollection, ByRef destList As V34.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' i walks the destination indexes; intIndex counts the slots written so far and is
            ' also the return value.
            Dim i, intIndex As Integer
            ' pOutArray holds the indexes of reusable destination slots. It grows one element at a
            ' time by ReDim Preserve, so its length always equals pArrayCount.
            Dim pOutArray() As Integer = Nothing
            Dim pArrayCount As Integer = 0
            intIndex = 0
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    ' Example: destList has 5 items and intStartIndex is 2, with flags Appended,
                    ' Registered and Deleted at indexes 2 to 4. Then pOutArray becomes {2, 4} and
                    ' pArrayCount is 2.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case V34.Device.Common.CEnumDefine.EEditFlag.Appended, V34.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve pOutArray(pArrayCount)
                                pOutArray(pArrayCount) = i
                                pArrayCount += 1
                        End Select
                    Next
                    ' With no reusable slot, the source list is never read and 0 is returned.
                    If pArrayCount > 0 Then
                        For Each pin As V71.Device.UserAuth.CUserInfo In sourceList
                            Select Case pin.EditFlag
                                ' Only reference, create and update entries are written. Each
                                ' takes the next free slot in ascending index order and fills the
                                ' slot object in place, so the return value of ConvertItem is not
                                ' needed. Such entries beyond the free slots are not written.
                                Case V71.Device.Common.CEnumDefine.EEditFlag.Registered _
                                         , V71.Device.Common.CEnumDefine.EEditFlag.Appended _
                                         , V71.Device.Common.CEnumDefine.EEditFlag.Modified
                                    '追加
                                    If intIndex >= pArrayCount Then Exit For
                                    ' The slot object is overwritten through ConvertItem. Its
                                    ' AuthUserSetting is always replaced, and its AuthCounter is
                                    ' replaced when the source has one. Fields not assigned there,
                                    ' such as UserAuthData for a non-card user, keep the slot's
                                    ' old values.
                                    ConvertItem(pin, .Item(pOutArray(intIndex)), oAppOption)
                                    intIndex += 1
                                Case Else
                                    '無視
                            End Select
                        Next
                    End If
                End If
            End With
            ' The count returned is at most the number of reusable slots found.
            Return intIndex
        End Function

        ''' <summary>
        ''' DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo型クラスを
        ''' DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo型クラスに変換する
        ''' </summary>
        ''' <param name="source">読み込み元のデータが格納されたDRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo型クラス</param>
        ''' <returns>変換後のデータが格納されたDRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo型クラス</returns>
        Public Shared Function ConvertItem(ByVal source As V71.Device.UserAuth.CUserInfo, ByVal dest As V34.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As V34.Device.UserAuth.CUserInfo

            ' A Nothing source gives Nothing and leaves any supplied dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' A supplied dest is filled in place and returned, so the caller's object is the one
            ' changed.
            If dest Is Nothing Then
                dest = New V34.Device.UserAuth.CUserInfo()
            End If

            With dest

                ' Nothing is passed as dest, so a brand-new settings object always replaces the
                ' old one. The card-data and refer-licence steps below write into this new object,
                ' so they must run after this line or their values would be lost.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                '2011.10.5
                'カード認証データ
                If source.UserAuthData Is Nothing = False Then

                    With .UserAuthData
                        ' The card fields are copied only when the method is exactly "CardAuth".
                        ' For any other method, dest.UserAuthData keeps whatever it already held.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            'カード種別追加
                            .CardType = source.UserAuthData.CardType
                            ' This writes into the AuthUserSetting built above, copying the card
                            ' data from the source's settings block rather than from UserAuthData.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With

                End If

                '使用量情報
                If source.AuthCounter Is Nothing = False Then

                    ' A new counter object is created each time. When the source has no
                    ' AuthCounter, dest keeps the counter it had.
                    .AuthCounter = New V34.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo

                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0
                        .TotalCounterList = New V34.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five counter lists is rebuilt from empty in source order,
                        ' with one new V34 counter per source counter. Count is read on every
                        ' source list, so none of them may be Nothing.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        .CopyCounterList = New V34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        .PrintCounterList = New V34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        .ScanFaxCounterList = New V34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        .TotalSizeCounterList = New V34.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                'V036追加項目対応

                Dim i1 As Integer

                '使用可能レベル
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' These values go into the settings object created by ConvertAuthUserSetting
                    ' earlier in this method.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                'グループ設定
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty groups numbered "1" to "20" as strings are added, with other
                    ' fields left as constructed.
                    For i1 = 1 To 20
                        Dim pReferLicenceGroup As New V34.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        pReferLicenceGroup.ReferGroupNo = i1.ToString()
                        ' The groups are appended to the ReferGroupList of the settings object
                        ' created earlier in this method.
                        .ReferGroupList.Add(pReferLicenceGroup)
                    Next
                End With

                ' The edit flag is mapped through CCommon.GetEditFlag rather than assigned,
                ' because the V71 and V34 enums are different types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                '自動カウンタクリア機能追加
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the settings block field by field. dest is ByRef, so when Nothing is passed the
        ''' new object also reaches the caller's variable; in this file it is always called with
        ''' Nothing. source and its sub-objects must not be Nothing, since their members are read
        ''' unchecked.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V71.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V34.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As V34.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New V34.Device.UserAuth.Parameter.CAuthUserSetting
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

                With .TotalPrint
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

                ' All eight flags are copied first. Print, PrintSend, Copy, Scan and FaxSend are
                ' then overwritten from the string fields below. Only Box, AddressManualInput and
                ' ScanToUsb keep the value copied here.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    With source.FunctionLimit
                        ' Each string maps the same way: "All" gives True, "BlackOnly" gives the
                        ' BulkFunctionConvertBluckOnlyIsTrue option, and anything else gives
                        ' False. Example: EnablePrint2 = "BlackOnly" with the option False leaves
                        ' IsEnablePrint False.
                        If .EnablePrint2 = "BlackOnly" Then
                            ' oAppOption is read only in a "BlackOnly" branch, so a Nothing option
                            ' works as long as no field holds that value.
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If
                        ElseIf .EnablePrint2 = "All" Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            ' Any other value gives False, including an empty string or Nothing,
                            ' because VB string = treats Nothing as empty.
                            dest.FunctionLimit.IsEnablePrint = False
                        End If

                        If .EnablePrintSend2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrintSend = True
                            Else
                                dest.FunctionLimit.IsEnablePrintSend = False
                            End If
                        ElseIf .EnablePrintSend2 = "All" Then
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If

                        If .EnableCopy2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableCopy = True
                            Else
                                dest.FunctionLimit.IsEnableCopy = False
                            End If
                        ElseIf .EnableCopy2 = "All" Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If

                        If .EnableScan2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableScan = True
                            Else
                                dest.FunctionLimit.IsEnableScan = False
                            End If
                        ElseIf .EnableScan2 = "All" Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If

                        If .EnableFaxSend2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableFaxSend = True
                            Else
                                dest.FunctionLimit.IsEnableFaxSend = False
                            End If
                        ElseIf .EnableFaxSend2 = "All" Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If
                        'Bug43709対応 Start
                        dest.ColorSend.IsSend = True
                        ' Together with ColorSend.IsSend just above, these are set True whatever
                        ' the source says. They override the values copied earlier, while the
                        ' copied Limit and IsLimitOn values stay.
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                        'Bug43709対応 End
                    End With
                End With

                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                    ' unchanged.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count. A Nothing dest is replaced by a new object, which
        ''' also reaches the caller through ByRef.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V34.Device.UserAuth.Parameter.CTypeCounter) As V34.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New V34.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count in the same way. A new object is created only when dest
        ''' is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V34.Device.UserAuth.Parameter.CSizeCounter) As V34.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New V34.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
