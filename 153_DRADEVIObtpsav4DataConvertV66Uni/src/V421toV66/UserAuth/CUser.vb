' Converts user-authentication records from the v421 data model into the v66 data model.
' CreateCollection builds a new v66 collection with one converted user per source entry.
' MoveCollection instead overwrites existing destination users in place, pairing qualifying source
' users with reusable destination slots. Both go through ConvertItem, which delegates settings to
' ConvertAuthUserSetting and counter lists to ConvertTypeCounter and ConvertSizeCounter.
' CAppOption is passed down only so that ConvertAuthUserSetting can choose between colour and
' black-only values for enabled functions.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V421toV66.Common
Imports v66D = DRADEVIO.bt.psa.v4.DataObjectV66
Imports v421S = DRADEVIO.bt.psa.v4.DataObjectV421
Imports UserAuth_V66Param = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports UserAuth_V421Param = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter

Namespace V421toV66.UserAuth
''' <summary>
''' Has no fields and only Shared methods, so calls share no state and can be made in any order.
''' </summary>
Public Class CUser

    '******************************************************************************
    ' Summary  : ユーザーリストの作成
    ' Param.   : (in)sourceList  変換対象一覧
    ' Return   : 作成したリスト
    '******************************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As v421S.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As v66D.Device.UserAuth.CUserInfoCollection
        ' A fresh collection is built on every call, with entries in source order; sourceList must
        ' not be Nothing, because For Each over Nothing raises a NullReferenceException.
        Dim createList As New v66D.Device.UserAuth.CUserInfoCollection

        Dim userInfo As v421S.Device.UserAuth.CUserInfo
        For Each userInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem allocate a new v66 user, and a Nothing
            ' source entry is added as the Nothing that ConvertItem returns.
            createList.Add(ConvertItem(userInfo, Nothing, oAppOption))
        Next

        Return createList
    End Function

    '******************************************************************************
    ' Summary  : ユーザーのコレクションの移動
    ' Param.   : (in)sourceList  移動元コレクション
    '          : (out)destList  移動先コレクション
    '          : (in)intStartIndex  移動先コレクションの移動開始位置
    ' Return   : 移動した件数
    '******************************************************************************
    Public Shared Function MoveCollection(ByVal sourceList As v421S.Device.UserAuth.CUserInfoCollection, _
                                                    ByRef destList As v66D.Device.UserAuth.CUserInfoCollection, _
                                                    ByVal intStartIndex As Integer, _
                                                    ByVal oAppOption As CAppOption) As Integer

        Dim iLoop As Integer
        Dim iFound As Integer
        ' Collects the destination indices that may be overwritten, in ascending order.
        Dim aryIndex() As Integer = Nothing
        iFound = 0
        Dim setCount As Integer = 0

        With destList
            ' A start index past the last element skips all work and returns 0; for example, with
            ' Count 5 and intStartIndex 5 nothing is moved.
            If intStartIndex <= .Count - 1 Then
                For iLoop = intStartIndex To .Count - 1
                    ' Only slots flagged Appended or Registered are targets; for example, flags
                    ' Appended, Other, Registered at indices 2 to 4 with start 2 give aryIndex {2,
                    ' 4} and iFound 2.
                    Select Case destList(iLoop).EditFlag
                        Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The array grows by one element per match, keeping earlier indices.
                            ReDim Preserve aryIndex(iFound)
                            aryIndex(iFound) = iLoop
                            iFound += 1
                    End Select
                Next

                ' With no reusable slot, the source list is never read and 0 is returned.
                If iFound > 0 Then
                    Dim userInfo As v421S.Device.UserAuth.CUserInfo
                    For Each userInfo In sourceList
                        Select Case userInfo.EditFlag
                            ' Source users flagged Appended, Deleted or Registered are moved;
                            ' users with any other flag are skipped and do not use up a slot.
                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                    DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered

                                ' Once every found slot is filled, the remaining qualifying source
                                ' users are left unmoved.
                                If setCount >= iFound Then Exit For
                                ' The existing destination object is updated in place, so the
                                ' return value is not needed; its AuthUserSetting is replaced by a
                                ' new object, because ConvertItem always rebuilds it.
                                ConvertItem(userInfo, destList(aryIndex(setCount)), oAppOption)
                                setCount += 1
                        End Select
                    Next
                End If
            End If
        End With

        ' The result is the number of destination users overwritten and never exceeds iFound.
        Return setCount

    End Function

    '******************************************************************************
    ' Summary  : ユーザーの変換
    ' Param.   : (in)source 変換対象
    '          : (out)dest  変換先領域
    ' Return   : 変換結果オブジェクト
    '******************************************************************************
    Public Shared Function ConvertItem(ByVal source As v421S.Device.UserAuth.CUserInfo, _
                                        ByVal dest As v66D.Device.UserAuth.CUserInfo, _
                                        ByVal oAppOption As CAppOption) As v66D.Device.UserAuth.CUserInfo
        ' A Nothing source returns Nothing and leaves any supplied dest untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        ' When dest is supplied, that same object is modified and returned.
        If dest Is Nothing Then
            dest = New v66D.Device.UserAuth.CUserInfo()
        End If

        Dim iLoop As Integer
        Dim iLoop2 As Integer

        With dest
            ' Nothing is passed as the target, so AuthUserSetting is always a newly built object,
            ' even when dest already held one.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Only card authentication data is copied; for any other method,
                    ' dest.UserAuthData keeps whatever it already held. dest.UserAuthData must
                    ' already exist, because its members are assigned directly.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' This must come after the AuthUserSetting rebuild above, which would
                        ' otherwise discard the copied card data.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If
            ' When the source has no counters, dest.AuthCounter is left as it was; otherwise it is
            ' replaced wholesale.
            If source.AuthCounter IsNot Nothing Then
                .AuthCounter = New DataObjectV66.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    iLoop = 0
                    .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each counter list is rebuilt element by element in source order, so an empty
                    ' source list gives an empty list; the source lists must not be Nothing.
                    For iLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(iLoop), Nothing))
                    Next iLoop
                    .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(iLoop), Nothing))
                    Next iLoop
                    .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(iLoop), Nothing))
                    Next iLoop
                    .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(iLoop), Nothing))
                    Next iLoop
                    .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                    For iLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        ' Size counters go through ConvertSizeCounter, and the other four lists go
                        ' through ConvertTypeCounter.
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(iLoop), Nothing))
                    Next iLoop
                End With
            End If

            ' Writes into the AuthUserSetting built above, reading the level settings from the
            ' source settings, which must therefore be present.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim referLicence As DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                ' Adds twenty groups numbered "1" to "20" as strings; only the group numbers are
                ' set, and nothing is read from the source's group settings.
                For iLoop2 = 1 To 20 Step 1
                    referLicence = New DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    referLicence.ReferGroupNo = iLoop2.ToString
                    .ReferGroupList.Add(referLicence)
                Next iLoop2
            End With

            ' The two versions use different EEditFlag enums, so the flag is translated through
            ' CCommon rather than assigned.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function


    '******************************************************************************
    ' Summary  : AuthUserSettingの変換
    ' Param.   : (in)source 変換対象
    '          : (out)dest  変換先領域
    ' Return   : 変換結果オブジェクト
    '******************************************************************************
    Public Shared Function ConvertAuthUserSetting(ByVal source As v421S.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByRef dest As v66D.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByVal oAppOption As CAppOption) As v66D.Device.UserAuth.Parameter.CAuthUserSetting
        ' Because dest is ByRef, a newly created object also replaces the caller's variable;
        ' source must not be Nothing, since its members are read unconditionally.
        If dest Is Nothing Then dest = New v66D.Device.UserAuth.Parameter.CAuthUserSetting


        With dest
            '個人認証設定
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

            ' Derived from the TrackName just copied: "Sales" gives "On", while Nothing or ""
            ' gives "Off".
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If
            
            '機能制限
            With .FunctionLimit
                ' The boolean function flags are copied one to one, and the string fields below
                ' are derived from them.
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

                'Print
                If source.FunctionLimit.IsEnablePrint = True Then
                    ' Three-way mapping: an enabled function with BulkFunctionConvertTrueIsColor
                    ' true gives "All", enabled with the option false gives "BlackOnly", and
                    ' disabled gives "Off" whatever the option; Print, PrintSend, Scan, Copy and
                    ' FaxSend all follow this rule.
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then  'Color
                        .EnablePrint2 = "All"
                    Else '初期値 : Mono
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                'PrintSend
                If source.FunctionLimit.IsEnablePrintSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then  'Color
                        .EnablePrintSend2 = "All"
                    Else '初期値 : Mono
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                'Scan
                If source.FunctionLimit.IsEnableScan = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then  'Color
                        .EnableScan2 = "All"
                    Else '初期値 : Mono
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                'Copy
                If source.FunctionLimit.IsEnableCopy = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then  'Color
                        .EnableCopy2 = "All"
                    Else '初期値 : Mono
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                'FaxSend
                If source.FunctionLimit.IsEnableFaxSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then  'Color
                        .EnableFaxSend2 = "All"
                    Else '初期値 : Mono
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If

            End With

            ' The limits are copied without range checks or unit changes, so the v421 values carry
            ' over unchanged.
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
            ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
            ' independently, with no reconciliation between them.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        ' The same object that the ByRef dest now refers to.
        Return dest

    End Function

    '******************************************************************************
    ' Summary  : TypeCounterの変換
    ' Param.   : (in)source 変換対象
    '          : (out)dest  変換先領域
    ' Return   : 変換結果オブジェクト
    '******************************************************************************
    Public Shared Function ConvertTypeCounter(ByVal source As v421S.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As v66D.Device.UserAuth.Parameter.CTypeCounter) _
                                                    As v66D.Device.UserAuth.Parameter.CTypeCounter
        ' ConvertItem always passes Nothing, so each counter converted there is a new object.
        If dest Is Nothing Then dest = New v66D.Device.UserAuth.Parameter.CTypeCounter

        With dest
            ' Type and count are copied unchanged.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    '******************************************************************************
    ' Summary  : SizeCounterの変換
    ' Param.   : (in)source 変換対象
    '          : (out)dest  変換先領域
    ' Return   : 変換結果オブジェクト
    '******************************************************************************
    Public Shared Function ConvertSizeCounter(ByVal source As v421S.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As v66D.Device.UserAuth.Parameter.CSizeCounter) _
                                                    As v66D.Device.UserAuth.Parameter.CSizeCounter
        ' As with type counters, a Nothing dest gets a new object, and ConvertItem always passes
        ' Nothing.
        If dest Is Nothing Then dest = New v66D.Device.UserAuth.Parameter.CSizeCounter

        With dest
            ' Size code and count are copied unchanged.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

End Class
End Namespace
