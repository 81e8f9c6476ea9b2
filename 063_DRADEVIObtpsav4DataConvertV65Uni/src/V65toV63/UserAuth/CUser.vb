' Converts user-authentication records from the V65 data objects into their V63 counterparts.
' CreateCollection builds a new V63 collection by converting each source user in order.
' MoveCollection instead writes into existing destination entries, pairing flagged destination
' slots with flagged source users in sequence. ConvertItem does the per-user work: it delegates
' settings to ConvertAuthUserSetting and counters to ConvertTypeCounter and ConvertSizeCounter,
' and maps edit flags through CCommon.GetEditFlag. Every method is Shared and the class holds no
' state, so calls can come in any order.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V65toV63.Common
Imports V63 = DRADEVIO.bt.psa.v4.DataObjectV63
Imports V65 = DRADEVIO.bt.psa.v4.DataObjectV65

#End Region

Namespace V65toV63.UserAuth

    ''' <summary>
    ''' Holds only Shared conversion functions. Each one reads a V65 object and fills a V63 object,
    ''' creating the destination when none is supplied.
    ''' </summary>
    Public Class CUser

#Region " Public Methods "

        ''' <summary>
        ''' Userコレクションを生成する
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <returns>新規作成したインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(sourceList As V65.Device.UserAuth.CUserInfoCollection, _
                                                oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V63.Device.UserAuth.CUserInfoCollection
            ' The result is a new collection that is independent of any existing V63 data. The
            ' source order is kept.
            Dim returnCol As New V63.Device.UserAuth.CUserInfoCollection()
            For Each userInfo As V65.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh V63 user.
                ' If a source item is Nothing, ConvertItem returns Nothing and that value is what
                ' gets added.
                returnCol.Add(ConvertItem(userInfo, Nothing, oAppOption))
            Next

            Return returnCol
        End Function

        ''' <summary>
        ''' Userコレクションをマージ
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <param name="destList">変換先オブジェクト</param>
        ''' <param name="intStartIndex"></param>
        ''' <returns>使用したindex</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(sourceList As V65.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As V63.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim i As Integer
            Dim intInsertIndex As Integer
            ' Grows by one element for each qualifying destination slot. It stays Nothing when no
            ' slot is found.
            Dim aryInsertIndex() As Integer = Nothing

            intInsertIndex = 0
            Dim intArrayIndex As Integer = 0

            With destList
                '***属性値が未設定の場合
                If intStartIndex <= (.Count - 1) Then

                    ' Only destination entries from intStartIndex onward are considered. Earlier
                    ' entries are never overwritten.
                    For i = intStartIndex To .Count - 1
                        ' Only destination entries flagged Registered or Deleted become reusable
                        ' slots. Entries with any other flag are left alone.
                        Select Case .Item(i).EditFlag
                            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            '' 新規、修正、削除の場合
                            Case V63.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 V63.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Example: destination flags [other, Registered, other, Deleted]
                                ' with start 0 give aryInsertIndex = {1, 3} and intInsertIndex =
                                ' 2.
                                ReDim Preserve aryInsertIndex(intInsertIndex)
                                aryInsertIndex(intInsertIndex) = i
                                intInsertIndex += 1
                                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                        End Select
                    Next

                    ' With no reusable slots, the source list is not read and 0 is returned.
                    If intInsertIndex > 0 Then

                        Dim userInfo As V65.Device.UserAuth.CUserInfo

                        For Each userInfo In sourceList
                            ' Source users are matched by their own edit flag. Only Registered or
                            ' Deleted source users consume a slot, and they fill slots in the
                            ' order the slots were found.
                            Select Case userInfo.EditFlag
                                Case V65.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     V65.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     V65.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Stops once every slot is filled, so surplus qualifying
                                    ' source users are not written anywhere.
                                    If intArrayIndex >= intInsertIndex Then Exit For
                                    ' The existing destination item is passed as dest, so
                                    ' ConvertItem updates that object in place. Its return value
                                    ' can be ignored because the collection already holds that
                                    ' reference.
                                    Call ConvertItem(userInfo, .Item(aryInsertIndex(intArrayIndex)), oAppOption)
                                    intArrayIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Returns the number of slots actually filled. Example: 2 slots and 3 qualifying
            ' source users return 2, and the third user is dropped.
            Return intArrayIndex
        End Function

        ''' <summary>
        ''' When dest is supplied, it is modified and returned. Otherwise a new V63 user is built.
        ''' In both cases the source is read and never changed.
        ''' </summary>
        Public Shared Function ConvertItem(source As V65.Device.UserAuth.CUserInfo, _
                                           dest As V63.Device.UserAuth.CUserInfo, _
                                           oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V63.Device.UserAuth.CUserInfo

            ' A missing source produces Nothing, and no destination object is created.
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then
                dest = New V63.Device.UserAuth.CUserInfo
            End If

            With dest
                ' AuthUserSetting is always replaced with a freshly converted object, even when
                ' dest already had one. This is why the card data and refer settings below are
                ' written after this step.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If source.UserAuthData IsNot Nothing Then
                    ' Writes into dest's existing UserAuthData object, so dest must already hold
                    ' one.
                    With .UserAuthData
                        ' Authentication data is copied only for card authentication. For any
                        ' other method, dest's UserAuthData keeps its previous values.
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
                ' When the source has no counters, dest keeps whatever AuthCounter it already had.
                If source.AuthCounter IsNot Nothing Then
                    Dim i As Integer

                    ' The counter tree is rebuilt from new objects, so counters from an earlier
                    ' conversion into the same dest are discarded.
                    .AuthCounter = New V63.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        i = 0
                        .TotalCounterList = New V63.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Each counter list is copied element by element into new V63 counters in
                        ' source order. An empty source list leaves an empty new collection.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New V63.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New V63.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New V63.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' Size counters use ConvertSizeCounter and keep the size code instead of
                        ' the counter type.
                        .TotalSizeCounterList = New V63.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                'プレAuthUserSetting変換時にReferLevelを設定する
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer level is set here on the converted settings, because
                    ' ConvertAuthUserSetting does not copy ReferLicence.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'プレAuthUserSetting変換時にReferGroupSettingを設定する
                Dim wk As V63.Device.UserAuth.Parameter.CUserReferLicenceGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends 20 group entries with numbers "1" through "20" as strings. Only
                    ' ReferGroupNo is set on each entry, and nothing is read from the source
                    ' groups.
                    For index As Integer = 1 To 20
                        wk = New V63.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        wk.ReferGroupNo = index.ToString()
                        .ReferGroupList.Add(wk)
                    Next
                End With

                ' The V65 edit flag is mapped to the V63 enum by CCommon, because the two versions
                ' use separate enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ' Returns the same object that was filled, either the caller's dest or the new
            ' instance.
            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so a caller passing a Nothing variable receives the new instance. source
        ''' is read without a null check and must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(source As V65.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As V63.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V63.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New V63.Device.UserAuth.Parameter.CAuthUserSetting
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

                ' The nested limit objects on dest must already exist, because values are written
                ' into them rather than replacing them.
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
                ' Only the send permission is carried over for colour sending.
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                '機能制限変換
                With .FunctionLimit
                    ' The basic function permissions are copied one to one.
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

                    ' 2015/08/25 Add Start
                    ' 2015拡張機能制限値の反映

                    ' Copy2
                    .EnableCopy2 = CCommon.ConvertFunctionLimitV65toV63forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    ' Print2
                    .EnablePrint2 = CCommon.ConvertFunctionLimitV65toV63forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    ' PrintSend2
                    .EnablePrintSend2 = CCommon.ConvertFunctionLimitV65toV63forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)

                    ' Scan and fax-send limits are copied directly. The three print-related
                    ' extended limits above are instead passed through CCommon together with the
                    ' app option.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                'ボックス数制限変換
                With .BoxNumberLimit
                    ' Both limit representations, IsLimitOn/Limit and LimitOn/LimitValue, are
                    ' copied, so the destination keeps whichever pair its consumers read.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count. With a Nothing dest, a new counter is created and
        ''' handed back through the ByRef parameter as well as the return value.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As V65.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As V63.Device.UserAuth.Parameter.CTypeCounter) As V63.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New V63.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter but for size counters, copying the size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As V65.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As V63.Device.UserAuth.Parameter.CSizeCounter) As V63.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New V63.Device.UserAuth.Parameter.CSizeCounter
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
