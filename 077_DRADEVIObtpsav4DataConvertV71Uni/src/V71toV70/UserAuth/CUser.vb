' Converts user authentication records from V71 data objects into V70 ones. CreateCollection
' builds a new V70 list from every source user. MoveCollection overwrites existing V70 users
' flagged Modified or Appended from a start index on, and returns how many it wrote. Both call
' ConvertItem, which builds the user setting through ConvertAuthUserSetting, carries card
' authentication data, rebuilds the counter lists with ConvertTypeCounter and ConvertSizeCounter,
' and then sets the refer licence data. The application option reaches only the print-type
' function limits, which go through the shared ConvertFunctionLimitV71toV70forPrint helper.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV70.Common.CCommon

Namespace V71toV70.UserAuth
    ' *****************************************************************************************************
    '  Class Name      :   CUser
    '
    '  Function        :   class for data convert V71<->V70 of UserAuth
    '
    '  Create          :   2014/08/26
    '
    '
    ' *****************************************************************************************************  
    Public Class CUser

        ' ************************************************************************************************* 
        '  Method Name     :   CreateCollection 
        '
        '  Function        :   create DataObj V 70  
        '
        '  Argument        :   [in]   sourceList   DataObj V 72 
        '
        '  Return          :   DataObj (V 70) 
        '
        '  Create          :   2014/08/26   
        '
        '* **************************************************************************************************
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                                          ByVal oAppOption As CAppOption) As DataObjectV70.Device.UserAuth.CUserInfoCollection
            ' The result has one entry per source user, in source order, each a new V70 object. An
            ' empty source yields an empty collection.
            Dim V70Collection As New DataObjectV70.Device.UserAuth.CUserInfoCollection
            For Each item As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new user. A Nothing source
                ' entry produces a Nothing entry, because ConvertItem returns Nothing for it.
                V70Collection.Add(ConvertItem(item, Nothing, oAppOption))
            Next
            Return V70Collection
        End Function

        ' ************************************************************************************************* 
        '  Method Name     :   MoveCollection 
        '
        '  Function        :   move from Data object (V71) to Data obj (V70)     
        '
        '  Argument        :   [in]   sourceList   DataObj V71 
        '                      [i/o]  destList     DataObj V70  
        '                      [in]   intStartIndex
        '  Return          :   
        '
        '  Create          :   2014/08/26   
        '
        '* **************************************************************************************************
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                             ByRef destList As DataObjectV70.Device.UserAuth.CUserInfoCollection, _
                                             ByVal intStartIndex As Integer, _
                                             ByVal oAppOption As CAppOption) As Integer

            ' copyArr collects the destination indexes to overwrite and iEditFlag counts them.
            ' alertReset is the index of the next slot to fill and, at the end, the number of
            ' users written.
            Dim copyArr() As Integer = Nothing
            Dim iEditFlag As Integer = 0
            Dim alertReset As Integer = 0
            'Update Index
            Dim iID As Integer

            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    For iID = intStartIndex To .Count - 1 Step 1
                        ' The flag is cast to the V70 enum before matching, and only Modified and
                        ' Appended destination users become slots.
                        Select Case CType(.Item(iID).EditFlag, EEditFlag)
                            Case EEditFlag.Modified, EEditFlag.Appended
                                ' Grows by one element per match, and Preserve keeps the earlier
                                ' indexes.
                                ReDim Preserve copyArr(iEditFlag)
                                copyArr(iEditFlag) = iID
                                iEditFlag = iEditFlag + 1
                        End Select
                    Next

                    'Copy information
                    If iEditFlag > 0 Then
                        For Each item As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                            ' Source items flagged Add are counted here as well, but only Update
                            ' and AddUpdate mark a destination slot. Flagged source items beyond
                            ' the collected slots are not written.
                            Select Case CType(item.EditFlag, DataObjectV71.Device.Common.CEnumDefine.EEditFlag)
                                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                                    ' Leaves the loop once every slot holds a converted user.
                                    ' Example: with slots {0, 2} and three flagged source users,
                                    ' the first two are written to items 0 and 2, and 2 is
                                    ' returned.
                                    If alertReset >= iEditFlag Then Exit For
                                    ' The destination user is passed as dest, so it is updated in
                                    ' place. Because ConvertItem rebuilds AuthUserSetting as a new
                                    ' object, values on the old setting object are not kept.
                                    ConvertItem(item, .Item(copyArr(alertReset)), oAppOption)
                                    alertReset = alertReset + 1
                            End Select
                        Next
                    End If

                End If
            End With
            ' Returns 0 when the start index is past the end or no destination slot was found.
            Return alertReset

        End Function

        ' ************************************************************************************************* 
        '  Method Name     :   ConvertItem
        '
        '  Function        :   
        '
        '  Argument        :   [in]   sourceList   DataObj V 72 
        '                      [in]   dest     DataObj V 70  
        '                      [in]   oAppOption application option
        '  Return          :   
        '
        '  Create          :   2014/08/26   
        '
        '* **************************************************************************************************
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV70.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) As DataObjectV70.Device.UserAuth.CUserInfo

            ' A Nothing source returns Nothing and leaves dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.CUserInfo()
            End If

            With dest
                ' This step must come first, because the card data and refer licence steps below
                ' write into dest.AuthUserSetting, which is replaced here by a new object.
                ' source.AuthUserSetting is read without a null check, so it must be set.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    ' UserAuthData on dest is written into, not created here, so the V70 object
                    ' must already hold one whenever the card branch runs.
                    With .UserAuthData
                        ' Only card-based users carry authentication data across. For any other
                        ' method, dest.UserAuthData is left as it was.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' ConvertAuthUserSetting does not copy CardAuthData, so it is carried
                            ' over here, and only for card users.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' Without a source counter, dest keeps its existing AuthCounter.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New DataObjectV70.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        ' Each list is rebuilt by index as a fresh collection, so a reused dest
                        ' gets counts from this source only. An empty source list gives an empty
                        ' V70 list.
                        Dim intIndex As Integer = 0
                        .TotalCounterList = New DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1 Step 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1 Step 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1 Step 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1 Step 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV70.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1 Step 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next
                    End With
                End If

                ' ConvertAuthUserSetting does not copy ReferLicence, so the refer level is copied
                ' here onto the newly built setting. The ReferLicence object and its nested
                ' settings must already exist on that object.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim intIndex As Integer = 0
                    Dim objReferGroup As DataObjectV70.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Adds twenty groups numbered "1" to "20" as strings, with only the group
                    ' number set. No group data is read from the source.
                    For intIndex = 1 To 20 Step 1
                        objReferGroup = New DataObjectV70.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        objReferGroup.ReferGroupNo = intIndex.ToString
                        .ReferGroupList.Add(objReferGroup)
                    Next
                End With
                ' The edit flag is mapped through the shared GetEditFlag helper rather than
                ' assigned directly, because the two versions use different enum types.
                .EditFlag = GetEditFlag(source.EditFlag)
                ' The counter-clear request passes straight through, so a V71 request to clear
                ' counters stays in effect after conversion.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ' ************************************************************************************************* 
        '  Method Name     :   ConvertAuthUserSetting
        '
        '  Function        :   
        '
        '  Argument        :   [in]  source     DataObj V 72 
        '                        [out] dest    DataObj V 70  
        '  Return          :   
        '
        '  Create          :   2014/08/26   
        '
        '* **************************************************************************************************
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                       ByVal oAppOption As CAppOption) As DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting

            ' Because dest is ByRef, a Nothing variable passed in is replaced by the new object,
            ' which is also returned.
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting()
            End If

            ' The nested parts of dest are filled in place, not created, so they must exist on the
            ' target. source and each of its nested parts are read without null checks.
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
                .ColorSend.IsSend = source.ColorSend.IsSend
                With .FunctionLimit
                    ' The Boolean function limits are copied one to one.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    '<--Mobile Project Change belong to V70e
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    '-->Mobile Project Change belong to V70e
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead 'V60 026
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser 'V60 025
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload 'V60 032
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload 'V70e new item
                    ' The copy, print and print-send limits go through the shared print helper
                    ' together with the application option, unlike CTrack, which applies its
                    ' monochrome rule inline. Scan and fax send are copied unchanged.
                    .EnableCopy2 = ConvertFunctionLimitV71toV70forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = ConvertFunctionLimitV71toV70forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = ConvertFunctionLimitV71toV70forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                ' Box number limits are copied field by field with no conversion.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn  'V60 025
                    .Limit = source.BoxNumberLimit.Limit  'V60 025
                    .LimitOn = source.BoxNumberLimit.LimitOn  'V60 025
                    .LimitValue = source.BoxNumberLimit.LimitValue  'V60 025
                End With
            End With

            Return dest

        End Function

        ' ************************************************************************************************* 
        '  Method Name     :   ConvertTypeCounter
        '
        '  Function        :    
        '
        '  Argument        :   [in]  source     DataObj V 72 
        '                        [out] dest     DataObj V 70 
        '  Return          :   
        '
        '  Create          :   2014/08/26   
        ' *************************************************************************************************
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter

            ' Copies the type and count, and the source must not be Nothing. A Nothing dest is
            ' created and returned through the ByRef argument.
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ' ************************************************************************************************* 
        '  Method Name     :   ConvertSizeCounter
        '
        '  Function        : 
        '
        '  Argument        :   [in]  source     DataObj V 72 
        '                        [out] dest     DataObj V 70 
        '  Return          :   
        '
        '  Create          :   2014/08/26   
        ' *************************************************************************************************
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter

            ' Same pattern as ConvertTypeCounter, for size counters: the size code and count are
            ' copied, and a Nothing dest is created.
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
