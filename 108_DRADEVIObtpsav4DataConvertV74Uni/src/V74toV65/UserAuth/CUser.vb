' Converts user authentication data from the V74 object model into the V65 one. CreateCollection
' builds a new V65 collection by running ConvertItem on every source user, while MoveCollection
' writes converted users over chosen entries of an existing V65 collection. ConvertItem fills one
' V65 user and hands the settings block to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. All members are shared and keep no state between
' calls. Besides the data, the only input is the application option object, which is passed down
' to ConvertAuthUserSetting for the print-related function limits.
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV65.Common.CCommon
Namespace V74toV65.UserAuth
Public Class CUser
#Region "public"

    ''' <summary>
    ''' Items keep the order of sourceList. A Nothing source item adds a Nothing entry, because
    ''' ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection
        Dim collection As New CUserInfoCollection
        For Each userInfo As Device.UserAuth.CUserInfo In sourceList
            collection.Add(ConvertItem(userInfo, Nothing, oAppOption))
        Next
        Return collection
    End Function

    ''' <summary>
    ''' Returns how many destination entries were overwritten. destList is never reassigned; its
    ''' existing items are changed in place.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        Dim intAddIndex() As Integer = Nothing
        Dim cnt_AddIndex As Integer = 0
        Dim cntUserInfo As Integer = 0

        With destList
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= .Count - 1 Then
                Dim i As Integer
                ' intStartIndex以降で追加されたアイテムのインデックスを取得
                For i = intStartIndex To .Count - 1

                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one slot per match, so it stays Nothing when
                            ' nothing matches, and the cnt_AddIndex check below keeps it from
                            ' being read.
                            ReDim Preserve intAddIndex(cnt_AddIndex)
                            intAddIndex(cnt_AddIndex) = i
                            cnt_AddIndex += 1
                    End Select

                Next

                If cnt_AddIndex > 0 Then    'データが追加された場合
                    For Each userInfo As Device.UserAuth.CUserInfo In sourceList
                        Select Case userInfo.EditFlag
                            ' Device here resolves through the V74 import, so these are V74 flags,
                            ' unlike the V65 flags tested on the destination above.
                            Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Pairing is by position. The nth source user flagged Unknown,
                                ' NoChange or Update overwrites the nth destination entry recorded
                                ' above. Source users with any other flag are skipped and use up
                                ' no index. Qualifying items beyond the last slot are not
                                ' converted.
                                If cntUserInfo >= cnt_AddIndex Then Exit For
                                ' Passing the existing destination entry makes ConvertItem fill
                                ' that object in place, so its return value is not needed.
                                ' Continuing the example, the first two qualifying sources go to
                                ' indexes 2 and 4, a third is skipped, and 2 is returned.
                                ConvertItem(userInfo, .Item(intAddIndex(cntUserInfo)), oAppOption)
                                cntUserInfo += 1
                        End Select
                    Next
                End If

            End If

        End With

        Return cntUserInfo
    End Function


    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise fills dest, or a new user when dest is
    ''' Nothing, and returns it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New CUserInfo
        End If

        With dest

            ' set Prop.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Only card authentication data is carried over; any other method leaves
                    ' dest's UserAuthData untouched. CardAuthData goes into the settings object
                    ' built above, so this step must come after that assignment.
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


                '###### 'Auth Counter設定
                .AuthCounter = New CAuthCounter
                With .AuthCounter

                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0

                    'カウンタリミットのトータルカウンタリストの作成
                    .TotalCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next
                    'カウンタリミットのコピーカウンタリストの作成
                    .CopyCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next
                    'カウンタリミットのプリントカウンタリストの作成
                    .PrintCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next
                    'カウンタリミットのスキャンFAXカウンタリストの作成
                    .ScanFaxCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    'データサイズリミットのトータルサイズカウンタリストの作成
                    .TotalSizeCounterList = New CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With
            End If

            'Refer Level, LicenceGroup
            ' Refer Level
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            ' LicenceGroup
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim referlicencegroup As CUserReferLicenceGroup
                ' Appends twenty group entries numbered "1" through "20" whatever the source
                ' holds; the source's group list is never read. They go into the settings object
                ' created earlier in this call.
                For i As Integer = 1 To 20
                    referlicencegroup = New CUserReferLicenceGroup
                    referlicencegroup.ReferGroupNo = i.ToString
                    .ReferGroupList.Add(referlicencegroup)
                Next
            End With

            ' GetEditFlag comes in through the CCommon import and turns the V74 edit flag into its
            ' V65 value.
            .EditFlag = GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' source is not checked, so a Nothing source throws a NullReferenceException on the first
    ''' read. Because dest is ByRef, the caller's variable receives the object created when it was
    ''' Nothing. The nested parts such as TotalPrint and FunctionLimit are written in place on
    ''' dest's existing sub-objects.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CAuthUserSetting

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

            'Function Limit Const
            With .FunctionLimit
                'V65仕様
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

                'V74独自項目
                .EnableCopy2 = ConvertFunctionLimitV74toV65forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                .EnablePrint2 = ConvertFunctionLimitV74toV65forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = ConvertFunctionLimitV74toV65forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
            'Box Number Limit Const
            With .BoxNumberLimit
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as they
                ' are, with no conversion between them.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With

        Return dest

    End Function


    ''' <summary>
    ''' Copies the counter type and count. dest is ByRef, so a Nothing dest is replaced by a new
    ''' counter that the caller also sees. source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter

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
    ''' Works the same way as ConvertTypeCounter, but copies the size code and count into a size
    ''' counter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter

        If dest Is Nothing Then
            dest = New CSizeCounter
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
