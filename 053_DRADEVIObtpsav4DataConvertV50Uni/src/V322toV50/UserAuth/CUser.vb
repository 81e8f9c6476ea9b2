' Converts user authentication records from the V322 data model into the V50 data model. It can
' either build a new V50 collection or write into reusable entries of an existing one.
' CreateCollection converts every source item into a fresh object. MoveCollection reuses
' destination entries flagged Deleted from a start index onward and overwrites them with
' qualifying source items in order. Both paths go through ConvertItem, which fills one V50 user
' and hands account settings to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. The CAppOption passed down decides how enabled print,
' send, scan, copy and fax functions are written as V50 strings.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V322toV50.Common


Namespace V322toV50.UserAuth
    ''' <summary>
    ''' User Converter Class from UnityV322 to UnityV50Series
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

#Region "Public Method"

        ''' <summary>
        ''' Create User Info Collection (V322 --> V50 Series)
        ''' </summary>
        ''' <param name="sourceList">User Info Collection (UnityV322)</param>
        ''' <returns>User Info Collection (UnityV50Series)</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection

            ' A new collection is built on every call, and sourceList is only read, never changed.
            Dim dest As New v4.DataObjectV50.Device.UserAuth.CUserInfoCollection

            For Each item As v4.DataObjectV322.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new V50 user. A Nothing
                ' source item makes ConvertItem return Nothing, and that Nothing is what gets
                ' passed to Add.
                dest.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return dest
        End Function

        ''' <summary>
        ''' Move User Info Collection (v322 --> V50 Series)
        ''' </summary>
        ''' <param name="sourceList">User Info Collection (UnityV322)</param>
        ''' <param name="destList">User Info Collection (UnityV50Series)</param>
        ''' <returns>function success times</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, _
                                         ByRef destList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                         ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

            ' j counts the source items written and is the return value. objDestNo holds the
            ' destination indexes that may be overwritten, and intDestNoCount is how many of them
            ' are in use.
            Dim i As Integer
            Dim j As Integer
            Dim objDestNo() As Integer = Nothing
            Dim intDestNoCount As Integer = 0
            Dim intCount As Integer = 0

            With destList
                ' Nothing is moved unless intStartIndex is below .Count. Otherwise the return
                ' value is 0 and destList is left as it was.
                If intStartIndex < .Count Then
                    'Count the element no need to be stored
                    For i = intStartIndex To .Count - 1
                        ' Only destination entries flagged Deleted become reusable slots. Entries
                        ' with any other flag are never touched by this method.
                        Select Case .Item(i).EditFlag
                            Case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted, v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' The array grows by one element per match and keeps the earlier
                                ' indexes, so its length always equals intDestNoCount.
                                ReDim Preserve objDestNo(intDestNoCount)
                                objDestNo(intDestNoCount) = i
                                intDestNoCount = intDestNoCount + 1
                        End Select
                    Next

                    '取得したオブジェクトの操作情報にしたがって 仮扶Select対象オブジェクトリストへの変換、メインデータ更新を実行する
                    If intDestNoCount > 0 Then
                        ' Source items are taken in collection order. Each one flagged none, new
                        ' or registered fills the next free slot, and items with any other flag
                        ' are skipped without using a slot. Qualifying source items past the
                        ' last free slot are left out.
                        For Each sourceFF As v4.DataObjectV322.Device.UserAuth.CUserInfo In sourceList
                            'if the status is Edited（ELEMENT_EDIT_FLAG_REGISTERED）or need not edit（ELEMENT_EDIT_FLAG_NOT_UPDATE） then update
                            Select Case sourceFF.EditFlag
                                Case v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended

                                    ' This check keeps j from passing intDestNoCount, so j is
                                    ' always the index of the next free slot in objDestNo.
                                    If j >= intDestNoCount Then Exit For
                                    ' ConvertItem fills the existing destination object in place,
                                    ' so its return value is not needed here. The slot keeps its
                                    ' position in destList.
                                    ConvertItem(sourceFF, .Item(objDestNo(j)), oAppOption)
                                    j = j + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' For example, take destList with 5 entries and intStartIndex 2, where entries 2 and 4
            ' are Deleted, so objDestNo is {2, 4}. Three qualifying source items then fill entries
            ' 2 and 4, the third is dropped, and 2 is returned.
            Return j
        End Function

        ''' <summary>
        ''' Convert User Info (V322 --> V50 Series)
        ''' </summary>
        ''' <param name="source">User Info (UnityV322)</param>
        ''' <param name="dest">User Info（UnityV50Series)</param>
        ''' <returns>User Info (UnityV50Series)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV322.Device.UserAuth.CUserInfo, _
                                       ByVal dest As v4.DataObjectV50.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As v4.DataObjectV50.Device.UserAuth.CUserInfo
            Dim intIndex As Integer

            ' A Nothing source returns Nothing without creating or changing dest.
            If source Is Nothing Then Return Nothing

            ' When dest is supplied, its fields are overwritten in place and the same object is
            ' returned, which is what MoveCollection depends on.
            If dest Is Nothing Then dest = New v4.DataObjectV50.Device.UserAuth.CUserInfo()

            With dest
                If Not source.AuthUserSetting Is Nothing Then
                    ' Nothing is passed as the target, so a new V50 setting object is created
                    ' here. It replaces any setting that a reused dest already held.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData

                        ' When the source method is "BiometricAuth", none of these auth fields and
                        ' no card data are copied, so dest keeps whatever values it already had
                        ' for them.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then   'PrintScan2<-PrintScandDH
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The card auth data is written onto the setting object rather than
                            ' onto UserAuthData, but only under the same method check as the
                            ' fields above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' A fresh counter object replaces any existing one, so counters on a reused
                    ' dest are discarded, not merged.
                    .AuthCounter = New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthCounter()

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        intIndex = 0

                        ' Each of the five counter lists is rebuilt from scratch and filled
                        ' element by element in source order. An empty source list gives an empty
                        ' V50 list.
                        .TotalCounterList = New v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                        Next

                        .CopyCounterList = New v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                        Next

                        .PrintCounterList = New v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next

                        .TotalSizeCounterList = New v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, while the four
                            ' type-based lists above go through ConvertTypeCounter.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next
                    End With
                End If

                ' Of the referral licence, only the level settings are carried over from the
                ' source.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim ReferLicenceGroup As v4.DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Twenty groups are appended with ReferGroupNo set to the strings "1" through
                    ' "20". Nothing about groups is read from the source.
                    For intIndex = 1 To 20
                        ReferLicenceGroup = New v4.DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        ReferLicenceGroup.ReferGroupNo = intIndex.ToString()
                        .ReferGroupList.Add(ReferLicenceGroup)
                    Next
                End With


                ' The V322 and V50 EditFlag enums are different types, so the value is mapped
                ' through Common.CCommon.GetEditFlag instead of being assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert AuthUserSetting(v322 --> V50 Series)
        ''' </summary>
        ''' <param name="source">AuthUserSetting(UnityV322)</param>
        ''' <param name="dest">AuthUserSetting(UnityV50Series)</param>
        ''' <returns>AuthUserSetting(UnityV50Series)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, _
                                     ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
            ' also receives the new object besides the return value.
            If dest Is Nothing Then dest = New v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting()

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

                ' The flag is derived from the already copied TrackName. For example, "Sales"
                ' gives "On", while Nothing or an empty string gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' The Boolean switches are copied unchanged. Print, print-send, scan, copy and
                ' fax-send are additionally expressed in the string-valued "2" properties below,
                ' while box, manual address input and scan-to-USB have no such string form here.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' Each of the five blocks maps the same way: False gives "Off", and True gives
                    ' "All" or "BlackOnly" depending on BulkFunctionConvertTrueIsColor. For
                    ' example, IsEnablePrint True with the option False yields EnablePrint2 =
                    ' "BlackOnly".
                    If source.FunctionLimit.IsEnablePrint = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"   'PrintScan2<-True
                        Else
                            .EnablePrint2 = "BlackOnly"   'PrintScan2<-True
                        End If
                    Else
                        .EnablePrint2 = "Off"   'PrintScan2<-False
                    End If
                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrintSend2 = "All"   'PrintScan2<-True
                        Else
                            .EnablePrintSend2 = "BlackOnly"   'PrintScan2<-True
                        End If
                    Else
                        .EnablePrintSend2 = "Off"   'PrintScan2<-False
                    End If
                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableScan2 = "All"   'PrintScan2<-True
                        Else
                            .EnableScan2 = "BlackOnly"   'PrintScan2<-True
                        End If
                    Else
                        .EnableScan2 = "Off"   'PrintScan2<-False
                    End If
                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableCopy2 = "All"   'PrintScan2<-True
                        Else
                            .EnableCopy2 = "BlackOnly"   'PrintScan2<-True
                        End If
                    Else
                        .EnableCopy2 = "Off"   'PrintScan2<-False
                    End If
                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableFaxSend2 = "All"   'PrintScan2<-True
                        Else
                            .EnableFaxSend2 = "BlackOnly"   'PrintScan2<-True
                        End If
                    Else
                        .EnableFaxSend2 = "Off"   'PrintScan2<-False
                    End If
                End With

                ' The limits for total, monochrome and color printing, color sending and box count
                ' are copied field by field with no conversion.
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
        ''' Convert TypeCounter(v322 --> V50 Series)
        ''' </summary>
        ''' <param name="source">TypeCounter(UnityV322)</param>
        ''' <param name="dest">TypeCounter(UnityV50Series)</param>
        ''' <returns>TypeCounter(UnityV50Series)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
                                     ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            ' A supplied dest is filled in place, otherwise a new counter is created. Only
            ' CounterType and Count are carried over.
            If dest Is Nothing Then dest = New v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter()

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With


            Return dest
        End Function

        ''' <summary>
        ''' Convert SizeCounter(v322 --> V50 Series)
        ''' </summary>
        ''' <param name="source">SizeCounter(UnityV322)</param>
        ''' <param name="dest">SizeCounter(UnityV50Series)</param>
        ''' <returns>SizeCounter(UnityV50Series)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
                                     ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            ' As with type counters, a supplied dest is reused, and only SizeCode and Count are
            ' copied.
            If dest Is Nothing Then dest = New v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter()

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

    End Class
End Namespace
'End of File
