' Converts V72 user authentication records into their V67 form. CreateCollection builds a new list
' with one converted entry per source entry, while MoveCollection writes converted source entries
' into existing destination slots flagged Modified. Both go through ConvertItem, which rebuilds
' the auth settings via ConvertAuthUserSetting, copies card data only for card-authenticated
' users, rebuilds the counter lists through ConvertTypeCounter and ConvertSizeCounter, and appends
' twenty reference groups. Three function-limit values and the edit flag are mapped through shared
' CCommon helpers rather than copied, and oAppOption is used only by that function-limit mapping.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DestParameter = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common

Namespace V72toV67.UserAuth

    ''' <summary>
    ''' ユーザー情報クラス
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' UserInfoリストの作成
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DestUserAuth.CUserInfoCollection
            Dim oDestList As New DestUserAuth.CUserInfoCollection
            For Each oSource As SrcUserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V67 entry. A Nothing
                ' source entry yields Nothing, which is still added, so the result keeps the
                ' source's count and order.
                oDestList.Add(ConvertItem(oSource, Nothing, oAppOption))
            Next
            Return oDestList
        End Function

        ''' <summary>
        ''' 変換して移動する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <returns></returns>
        Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByRef destList As DestUserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' aryArgs collects the destination indices that may be overwritten. intCount counts
            ' the conversions done and is the return value.
            Dim aryArgs As Integer() = Nothing
            Dim intArgCount As Integer = 0
            Dim intCount As Integer = 0

            ' A start index past the last entry returns 0 and leaves destList untouched. For
            ' example, with Count 3 and a start index of 3, nothing is converted.
            If intStartIndex < destList.Count Then
                For intDestIndex As Integer = intStartIndex To destList.Count - 1
                    ' Only entries flagged Modified, from intStartIndex onward, become target
                    ' slots; every other destination entry is left untouched.
                    Select Case destList(intDestIndex).EditFlag
                        Case DestCommon.CEnumDefine.EEditFlag.Modified, DestCommon.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve grows the array by one element per hit and keeps the
                            ' earlier indices in ascending order.
                            ReDim Preserve aryArgs(intArgCount)
                            aryArgs(intArgCount) = intDestIndex
                            intArgCount += 1
                    End Select
                Next
                If intArgCount > 0 Then
                    ' Source entries flagged Registered, Modified or NotRegistered fill the
                    ' collected slots in order, and other source entries are skipped without using
                    ' a slot. Example: destList has 5 entries, the start index is 1 and entries 2
                    ' and 4 are Modified, so the slots are {2, 4}. With three eligible source
                    ' entries, the first two overwrite entries 2 and 4, the third is dropped and 2
                    ' is returned.
                    For Each oSource As SrcUserAuth.CUserInfo In sourceList
                        Select Case oSource.EditFlag
                            Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.NotRegistered
                                ' Stops once every slot is filled, so surplus source entries are
                                ' ignored.
                                If intCount >= intArgCount Then Exit For
                                ' ConvertItem converts in place on the existing destination
                                ' object, so its return value does not need to be stored.
                                ConvertItem(oSource, destList(aryArgs(intCount)), oAppOption)
                                intCount += 1
                        End Select
                    Next
                End If
            End If
            Return intCount
        End Function

        '------------------------------------------------------------------------------------
        '　機能：UserInfo 情報を 移行する
        '　引数：[source]　I　:移行元クラス
        '　　　：[dest]　I　:移行先クラス
        '　　　：[oAppOption]　I　:アプリケーションオプション
        '　戻値：移行先クラス (移行元が Nothing の場合は Nothing)
        '　備考：
        '------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo, ByVal dest As DestUserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DestUserAuth.CUserInfo
            If source Is Nothing Then Return Nothing
            ' When an existing dest is passed, fields that are not reassigned below keep their
            ' previous values. These include UserAuthData for users who are not
            ' card-authenticated, and AuthCounter when the source has none.
            If dest Is Nothing Then dest = New DestUserAuth.CUserInfo
            ''AuthUserSettingオブジェクトの変換
            dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            If source.UserAuthData IsNot Nothing Then
                With dest.UserAuthData
                    ' Card fields, including CardAuthData on the settings object just rebuilt, are
                    ' carried over only for the "CardAuth" method. Any other method leaves
                    ' dest.UserAuthData as it was.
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

            ''AuthCounterオブジェクトのコピー
            If source.AuthCounter IsNot Nothing Then

                ' A new counter object replaces any existing one, so the old lists are discarded.
                ' Each of the five lists is then rebuilt item by item in source order.
                dest.AuthCounter = New DestParameter.CAuthCounter

                With dest.AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    Dim intCount2 As Integer = 0
                    .TotalCounterList = New DestParameter.CTypeCounterCollection
                    For intCount2 = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCount2), Nothing))
                    Next
                    .CopyCounterList = New DestParameter.CTypeCounterCollection
                    For intCount2 = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCount2), Nothing))
                    Next
                    .PrintCounterList = New DestParameter.CTypeCounterCollection
                    For intCount2 = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCount2), Nothing))
                    Next
                    .ScanFaxCounterList = New DestParameter.CTypeCounterCollection
                    For intCount2 = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCount2), Nothing))
                    Next
                    .TotalSizeCounterList = New DestParameter.CSizeCounterCollection
                    For intCount2 = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCount2), Nothing))
                    Next
                End With
            End If

            ' This runs after AuthUserSetting was replaced at the top of the method, so the level
            ' values land on the new settings object. source.AuthUserSetting and its ReferLicence
            ' must not be Nothing here.
            With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim oUserReferLicenceGroup As DestParameter.CUserReferLicenceGroup
                ''DIRECTORYは20個決め打ちなのでNo1～20まで
                For intNo As Integer = 1 To 20
                    ' Each group gets only its number as a string, "1" through "20". The groups
                    ' are appended to the ReferGroupList of the settings object that
                    ' ConvertAuthUserSetting created earlier in this method.
                    oUserReferLicenceGroup = New DestParameter.CUserReferLicenceGroup
                    oUserReferLicenceGroup.ReferGroupNo = intNo.ToString()

                    .ReferGroupList.Add(oUserReferLicenceGroup)
                Next
            End With
            ''EditFlag/IsExecCounterClear
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV67.Common.CCommon.GetEditFlag(source.EditFlag)
            ' IsExecuteCounterClear is copied unchanged, unlike EditFlag just above, which goes
            ' through the shared CCommon.GetEditFlag mapping.
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear

            Return dest
        End Function

        ''' <summary>
        ''' Copies the V72 auth settings field by field onto dest and creates dest when it is
        ''' Nothing. Because dest is ByRef, a newly created object also reaches the caller's
        ''' variable. source must not be Nothing, since its members are read without a check.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(source As SrcParameter.CAuthUserSetting, ByRef dest As DestParameter.CAuthUserSetting, _
                                                                        ByVal oAppOption As CAppOption) As DestParameter.CAuthUserSetting
            If dest Is Nothing Then dest = New DestParameter.CAuthUserSetting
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
                    '２の変換
                    .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV72toV67forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV72toV67forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV72toV67forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so the
                ' destination holds both forms of the box limit.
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
        ''' Copies the counter type and count onto dest and allocates dest when it is Nothing.
        ''' ConvertItem always passes Nothing, so each of its calls yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As SrcParameter.CTypeCounter, ByRef dest As DestParameter.CTypeCounter) As DestParameter.CTypeCounter
            If dest Is Nothing Then dest = New DestParameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, keyed by size code instead of counter
        ''' type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As SrcParameter.CSizeCounter, ByRef dest As DestParameter.CSizeCounter) As DestParameter.CSizeCounter
            If dest Is Nothing Then dest = New DestParameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function


    End Class
End Namespace
