' Converts V72 user-authentication data objects into their V60 counterparts. It can either build a
' fresh V60 collection or write into V60 entries that already exist. CreateCollection and
' MoveCollection both pass each user through ConvertItem. ConvertItem hands the account settings
' to ConvertAuthUserSetting and the counter entries to ConvertTypeCounter and ConvertSizeCounter.
' In MoveCollection, edit flags decide what moves: only V60 entries marked Appended or Modified
' receive data, and only V72 users marked Appended, Modified or Registered supply it. The
' application option object is passed down the chain only to map the copy, print and print-send
' function limits through CCommon.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV60.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V72toV60.UserAuth
    ''' <summary>
    ''' Holds only shared functions and keeps no state, so its functions can be called in any order.
    ''' </summary>
    Public Class CUser
        '-----------------------------------------------------------------------
        ' <summary>
        '  Convert Collection(CUserInfo)
        ' </summary>
        ' <param name="sourceList">Source List</param>
        ' <returns>Dest List</returns>
        ' <remarks>Convert Collection</remarks>
        '-----------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV60.Device.UserAuth.CUserInfoCollection

            ' Each source becomes a brand-new V60 object because ConvertItem is given Nothing as
            ' its target. A Nothing entry in the source list adds Nothing to the result, and an
            ' empty source list returns an empty collection.
            Dim destList As New DataObjectV60.Device.UserAuth.CUserInfoCollection

            Dim source As DataObjectV72.Device.UserAuth.CUserInfo

            For Each source In sourceList
                destList.Add(CUser.ConvertItem(source, Nothing, oAppOption))
            Next

            Return destList

        End Function
        ''' <summary>
        ''' Overwrites existing V60 entries in place rather than adding new ones, and returns how
        ''' many were written. destList is never reassigned, so the changes land in the items of the
        ''' caller's collection. Example: dest entries 1 to 3 are flagged Appended, unchanged and
        ''' Modified, and intStartIndex is 1. The slots are then 1 and 3, the first two qualifying
        ''' sources go to dest(1) and dest(3), and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV60.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

            Dim source As DataObjectV72.Device.UserAuth.CUserInfo
            Dim dest As DataObjectV60.Device.UserAuth.CUserInfoCollection

            ' Starts as Nothing and grows by one element per qualifying slot through ReDim
            ' Preserve, so its length always equals intChangeIndexCnt.
            Dim aryChangeIndexList() As Integer = Nothing
            Dim intChangeIndexCnt As Integer = 0
            Dim intAddDataCnt As Integer = 0
            Dim i As Integer

            '変更のインデックス配列を作成
            dest = destList
            ' Nothing is converted and 0 is returned unless intStartIndex is below dest.Count.
            ' For example, with 5 dest entries a start index of 5 converts nothing.
            If intStartIndex <= dest.Count - 1 Then
                For i = intStartIndex To dest.Count - 1
                    ' Entries with any other edit flag are skipped and keep their current
                    ' contents.
                    Select Case dest(i).EditFlag
                        Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve aryChangeIndexList(intChangeIndexCnt)
                            aryChangeIndexList(intChangeIndexCnt) = i
                            intChangeIndexCnt += 1
                    End Select
                Next
                'データ追加
                If intChangeIndexCnt > 0 Then
                    ' The n-th source flagged Add, Modify or NoChange is written into the n-th
                    ' collected slot, and the loop stops once every slot is written. Sources with
                    ' any other flag take no slot.
                    For Each source In sourceList
                        Select Case source.EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Once every slot is used, the remaining sources are ignored. If
                                ' fewer sources qualify than there are slots, the later slots stay
                                ' untouched and the return value is smaller than the slot count.
                                If intAddDataCnt >= intChangeIndexCnt Then Exit For
                                ' The return value of ConvertItem is discarded because the slot
                                ' object itself is passed as the target and filled in place.
                                CUser.ConvertItem(source, dest(aryChangeIndexList(intAddDataCnt)), oAppOption)
                                intAddDataCnt += 1
                        End Select
                    Next
                End If
            End If

            ' Assigning to the function name sets the result. It stays 0 when the start index is
            ' out of range or no entry from that index on is marked Appended or Modified.
            MoveCollection = intAddDataCnt

        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new object when dest
        ''' is Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV60.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV60.Device.UserAuth.CUserInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV60.Device.UserAuth.CUserInfo
            End If

            With dest

                ' Nothing is passed as the target, so dest's existing AuthUserSetting is always
                ' replaced by a fresh object, and anything it held is dropped before the copy.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Only the card method copies anything. For any other DeviceAuthMethod
                        ' value, the target's UserAuthData is left as it was.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' Written through dest because the enclosing With targets
                                ' UserAuthData. This card data lands on the AuthUserSetting
                                ' created just above.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End Select
                    End With
                End If

                If Not source.AuthCounter Is Nothing Then

                    Dim intLoop As Integer = 0

                    ' A new counter object and new lists replace whatever dest held, so old and
                    ' converted counter entries never mix. An empty source list yields an empty
                    ' list.
                    .AuthCounter = New DataObjectV60.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType


                        'トータルカウント
                        intLoop = 0
                        .TotalCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoop), Nothing))
                        Next

                        'コピーカウント
                        .CopyCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        intLoop = 0
                        For intLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoop), Nothing))
                        Next

                        'プリントカウント
                        .PrintCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        intLoop = 0
                        For intLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoop), Nothing))
                        Next

                        'スキャン Fax カウント
                        .ScanFaxCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        intLoop = 0
                        For intLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoop), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter, while the four type lists
                        ' above use ConvertTypeCounter.
                        .TotalSizeCounterList = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection
                        intLoop = 0
                        For intLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoop), Nothing))
                        Next

                    End With
                End If

                'ここから
                '参照権限
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Refer level settings are copied here because ConvertAuthUserSetting does not
                    ' transfer ReferLicence.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim refGroup As DataObjectV60.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Refer groups are not copied from the source. Twenty groups numbered "1" to
                    ' "20", as strings, are appended with only their number set, onto the
                    ' AuthUserSetting that was just recreated.
                    For intCount As Integer = 1 To 20
                        refGroup = New DataObjectV60.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        refGroup.ReferGroupNo = intCount.ToString
                        .ReferGroupList.Add(refGroup)
                    Next
                End With
                'ここまでを追加

                'Object共通項目
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                '削除しないカウンターを初期化するフラグ
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the account, limit and function-limit settings field by field into dest, creating
        ''' dest when it is Nothing. Because dest is ByRef, a caller passing a Nothing variable gets
        ''' the new object back in that variable as well as in the return value.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting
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

                ' Only IsSend is carried over for colour sending.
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
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' Copy, print and print-send limits are translated using the application
                    ' options, while the scan and fax-send limits below are copied unchanged.
                    .EnableCopy2 = CCommon.ConvertFunctionLimitV72toV60forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = CCommon.ConvertFunctionLimitV72toV60forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = CCommon.ConvertFunctionLimitV72toV60forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                With .BoxNumberLimit

                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
                    ' they stand in the source.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue

                End With

            End With

            Return dest

        End Function

        '-----------------------------------------------------------------------
        ' <summary>
        '  Convert TypeCounter
        ' </summary>
        ' <param name="source">Source</param>
        ' <param name="dest">Dest</param>
        ' <returns>Dest</returns>
        ' <remarks>Convert TypeCounterObject</remarks>
        '-----------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter

            ' Creates a target when none is given. ConvertItem always passes Nothing, so each
            ' converted counter is a new object holding the source's counter type and count.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        '-----------------------------------------------------------------------
        ' <summary>
        '  Convert SizeCounter
        ' </summary>
        ' <param name="source">Source</param>
        ' <param name="dest">Dest</param>
        ' <returns>Dest</returns>
        ' <remarks>Convert SizeCounterObject</remarks>
        '-----------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter

            ' Same pattern as ConvertTypeCounter, but the entry carries a size code instead of a
            ' counter type.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
