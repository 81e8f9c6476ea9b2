' Converts user-authentication records from the V5.3 data objects into the V5.2.1 data objects.
' CreateCollection builds a fresh destination list. MoveCollection writes converted source items
' over entries already in a destination list that are flagged as appended or modified. Both paths
' rely on ConvertItem, which fills one user record by calling ConvertAuthUserSetting,
' ConvertTypeCounter and ConvertSizeCounter. The AppOption object is passed through only so that
' the print-related function limits can be translated.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Namespace V53toV521.UserAuth
Public Class CUser
    ''' <summary>
    ''' V5.3から変換する
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection

        ' Nothing is passed as dest, so each source item becomes a brand-new destination item and
        ' source order is kept. A Nothing source item adds a Nothing entry, because ConvertItem
        ' returns Nothing for it.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection
        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' 追加分を移行する（※0件も考慮）
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        Dim i As Integer
        Dim intAdded As Integer
        ' ArrayIndex holds the destList positions of the items to overwrite and grows by one slot
        ' per match through ReDim Preserve. intAdded counts those positions, and k counts how many
        ' of them were actually filled.
        Dim ArrayIndex() As Integer = Nothing

        intAdded = 0
        Dim k As Integer = 0


        ' The scan runs only when intStartIndex is at or below the last index. For example, with Count 5
        ' and a start of 5 nothing is scanned and 0 is returned.
        If intStartIndex <= destList.Count - 1 Then
            ''変更・追加分を取得
            For i = intStartIndex To destList.Count - 1
                ' These flags are the V5.2.1 values already on the destination items. Only
                ' Appended and Modified entries become targets, and every other flag is skipped.
                Select Case destList.Item(i).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                        ReDim Preserve ArrayIndex(intAdded)
                        ArrayIndex(intAdded) = i
                        intAdded += 1
                    Case Else

                End Select

            Next

            '追加分を変換
            If intAdded > 0 Then


                ' Qualifying source items are paired with the collected slots by position. For
                ' example, if destList has Count 6, intStartIndex is 2 and the flags at 2..5 are
                ' Appended, another flag, Modified, Modified, then ArrayIndex is {2,4,5}. If the
                ' source flags are Registered, another flag, Appended, Modified, then the first,
                ' third and fourth source items are converted into positions 2, 4 and 5.
                For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo In sourceList
                    Select Case sourceItem.EditFlag  'EAdding, ENoEdit, EEditItem
                        Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Once every collected slot has been filled, any remaining source
                            ' items are ignored. If fewer source items qualify than there are
                            ' slots, the loop ends with k below intAdded and the later slots are
                            ' left unchanged.
                            If k >= intAdded Then Exit For
                            ' The existing destination object is updated in place, so the return
                            ' value is not needed here.
                            ConvertItem(sourceItem, destList.Item(ArrayIndex(k)), oAppOption)
                            k += 1
                        Case Else
                            'Nothing to do
                    End Select

                Next
            End If
        End If

        ' The count returned is the number of destination items overwritten, which is 0 when
        ' nothing was scanned or nothing qualified.
        Return k

    End Function
    ''' <summary>
    ''' １レコード分の変換を行う
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo


        Dim i As Integer
        Dim intLoop As Integer
        Dim objTemp As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CUserReferLicenceGroup

        ' A Nothing source yields Nothing even when a dest was supplied, and that dest is left
        ' untouched.
        If source Is Nothing Then Return Nothing

        ' When a dest is supplied, it is filled in place and the same object is returned.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo
        End If

        With dest
            ' Nothing is passed as dest, so dest always receives a new setting object and any
            ' previous setting on it is discarded. This assignment has to come before the
            ' CardAuthData copy and the ReferLicence block, because both write into this new
            ' object.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Authentication data is copied only for the exact string "CardAuth". For any
                    ' other method, dest.UserAuthData keeps its existing values.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then

                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        ' This writes into the setting created at the top of the method, so the
                        ' card data survives only on the CardAuth path.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                    End If
                End With
            End If

            ' When the source has no counter, dest.AuthCounter is not touched, so a reused dest
            ' keeps its old counter.
            If Not source.AuthCounter Is Nothing Then
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter

                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType


                    ' Each list is rebuilt from new objects, so the destination mirrors the source
                    ' one for one. For example, three source total counters produce exactly three
                    ' new entries. Each source list is read through Count, so it must exist.
                    i = 0
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With
            End If

            With .AuthUserSetting.ReferLicence

                With .ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With


                ' v5.3から追加された項目は、デフォルトでセットする
                With .ReferGroupSetting
                    ' Every group setting is taken from the V5.3 defaults, so twenty groups
                    ' numbered "1" through "20" are appended with all other fields at their
                    ' defaults. They go into the ReferGroupList of the setting object created
                    ' above.
                    For intLoop = 1 To 20

                        objTemp = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        objTemp.ReferGroupNo = intLoop.ToString
                        .ReferGroupList.Add(objTemp)

                    Next
                End With

            End With
            ' Edit flags are not copied directly, because the two versions use separate enums. The
            ' shared helper translates each V5.3 flag into its V5.2.1 value.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV521.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With
        Return dest

    End Function


    ''' <summary>
    ''' UserAuthSettingを変換する
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting

        ' dest is ByRef, so a newly created setting is also written back to the caller's variable.
        ' source is dereferenced without a check and must not be Nothing.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting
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

            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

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

                ' Only the copy, print and print-send limits are translated through the helper
                ' with the AppOption. The scan and fax-send limits are copied as they are.
                .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV53toV521forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV53toV521forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV53toV521forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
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
    ''' Copies the counter type and count into dest, creating it first when Nothing. Because dest is
    ''' ByRef, the caller's variable receives the new object, and ConvertItem always passes Nothing,
    ''' so it gets a new counter each time.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Works like ConvertTypeCounter, but for per-size counters, copying the size code and count
    ''' into a new or supplied destination.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest

    End Function
End Class
End Namespace
