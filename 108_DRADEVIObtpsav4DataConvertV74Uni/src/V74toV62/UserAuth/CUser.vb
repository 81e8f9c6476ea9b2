' Converts user-authentication data from the V74 object model to the V62 object model, either into
' a new collection or by overwriting selected entries of an existing one. CreateCollection and
' MoveCollection both hand each V74 user to ConvertItem. ConvertItem rebuilds the user's settings
' through ConvertAuthUserSetting and its counters through ConvertTypeCounter and
' ConvertSizeCounter. The CAppOption argument is consulted only when the print-related function
' limits are converted, and is otherwise passed along unchanged. All members are Shared and keep
' no state between calls.
#Region "Imports"

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74

#End Region

Namespace V74toV62.UserAuth
    Public Class CUser

        ''' <summary>
        ''' コレクションアイテム作成変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="oAppOption">AppOptionクラス</param>
        ''' <returns>CUserInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V74.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As V62.Device.UserAuth.CUserInfoCollection
            ' Each source item becomes a fresh V62 object because ConvertItem is given Nothing as
            ' dest; a Nothing source item is added as a Nothing entry, since ConvertItem returns
            ' Nothing for it.
            Dim ret As New V62.Device.UserAuth.CUserInfoCollection
            For Each item As V74.Device.UserAuth.CUserInfo In sourceList
                ret.Add(ConvertItem(item, Nothing, oAppOption))
            Next
            Return ret
        End Function


        ''' <summary>
        ''' Move collection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns>正常転記件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V74.Device.UserAuth.CUserInfoCollection, ByRef destList As V62.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' Holds the indices of destination entries that may be overwritten, grown one slot at
            ' a time with ReDim Preserve; it stays Nothing when none qualify.
            Dim intEditItems() As Integer = Nothing
            Dim intEditCount As Integer = 0
            ' Counts the source items written so far; it also serves as the position in
            ' intEditItems of the next slot to fill, and it is the return value.
            Dim intItemCount As Integer = 0
            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    ' Only destination entries flagged Modified or Deleted, from intStartIndex
                    ' onward, are eligible slots, and they are collected in ascending index order.
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve intEditItems(intEditCount)
                                intEditItems(intEditCount) = i
                                intEditCount += 1
                        End Select
                    Next
                    If intEditCount > 0 Then
                        ' Source items flagged Appended, Registered or Modified are paired with
                        ' the eligible slots in order. For example, a dest of 5 items with
                        ' intStartIndex 1 and entries 1 and 3 Modified gives intEditItems {1, 3};
                        ' with three qualifying source items, the first two are converted into
                        ' entries 1 and 3, the third reaches the Exit For, and 2 is returned.
                        For Each item As V74.Device.UserAuth.CUserInfo In sourceList
                            Select Case item.EditFlag
                                Case V74.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     V74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     V74.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every eligible slot is filled, so surplus source
                                    ' items are dropped rather than appended to destList.
                                    If intItemCount >= intEditCount Then Exit For
                                    ' The existing destination object is updated in place, so the
                                    ' return value is not needed; its EditFlag is taken from the
                                    ' source item.
                                    ConvertItem(item, .Item(intEditItems(intItemCount)), oAppOption)
                                    intItemCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The result is never larger than the number of eligible slots, and it is 0 when there
            ' were none or when the start index was beyond the end.
            Return intItemCount
        End Function


        ''' <summary>
        ''' ユーザー情報変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="oAppOption">AppOptionクラス</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V74.Device.UserAuth.CUserInfo, ByVal dest As V62.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As V62.Device.UserAuth.CUserInfo
            ' A Nothing source yields Nothing and leaves any supplied dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New V62.Device.UserAuth.CUserInfo
            End If

            With dest
                ' AuthUserSetting is always replaced by a newly built object rather than updated,
                ' because Nothing is passed as its destination; source.AuthUserSetting must not be
                ' Nothing, since its fields are read without a check.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                ' User auth data is copied only for card authentication; for any other method the
                ' destination's UserAuthData keeps its existing values, and it must already exist
                ' because it is not created here.
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The card data comes from the source's AuthUserSetting and is written
                            ' into the new setting object built above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData  'GPの処理
                        End If
                    End With
                End If

                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any existing one, so counters from an earlier
                    ' conversion do not survive; when the source has no counters, dest keeps its
                    ' previous AuthCounter.
                    .AuthCounter = New V62.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intLoop As Integer = 0

                        ' Each of the five counter lists is rebuilt as a new collection holding
                        ' one converted copy per source entry, in the same order; every source
                        ' list must be non-Nothing, and an empty list gives an empty collection.
                        .TotalCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoop), Nothing))
                        Next

                        .CopyCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoop), Nothing))
                        Next

                        .PrintCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoop), Nothing))
                        Next

                        .ScanFaxCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoop), Nothing))
                        Next

                        .TotalSizeCounterList = New V62.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoop), Nothing))
                        Next
                    End With

                End If

                ' Only the level part of the refer licence is copied from the source.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim setting As V62.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' The group list is filled with twenty new entries numbered "1" to "20" as
                    ' strings instead of being copied from the source; Add appends them after
                    ' whatever entries the new setting's list already holds.
                    For i As Integer = 1 To 20
                        setting = New V62.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        setting.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(setting)
                    Next
                End With

                ' The edit flag is translated by a shared helper rather than copied, since the V74
                ' and V62 models use separate enumerations.
                .EditFlag = UnityToUnity.V74toV62.Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function


        ''' <summary>
        ''' ユーザー情報の参照制限及び部分的な情報
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="oAppOption">AppOptionクラス</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V74.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V62.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As V62.Device.UserAuth.Parameter.CAuthUserSetting
            ' Because dest is ByRef, an object created here is also handed back through the
            ' caller's variable; ConvertItem passes a literal Nothing, so it relies on the return
            ' value.
            If dest Is Nothing Then
                dest = New V62.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                ' Identity and account fields, including the password and its overwrite flag, are
                ' copied as they are; the source and its nested objects must be non-Nothing, and
                ' the destination's nested objects must already exist since none are created here.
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

                ' Only the send permission of the colour-send settings is carried over.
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

                    ''' <remarks>V52追加パラメータ</remarks>

                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                    ' The copy, print and print-send limits are translated using the application
                    ' options, while the scan and fax-send limits below are copied unchanged.
                    .EnableCopy2 = UnityToUnity.V74toV62.Common.CCommon.ConvertFunctionLimitV74toV62forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = UnityToUnity.V74toV62.Common.CCommon.ConvertFunctionLimitV74toV62forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = UnityToUnity.V74toV62.Common.CCommon.ConvertFunctionLimitV74toV62forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                '---add start 2010.11.18 v3.5対応
                With .BoxNumberLimit
                    ' Both pairs of limit fields are copied independently, and neither pair is
                    ' derived from the other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ''' <remarks>V52追加パラメータ</remarks>
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                '---add end
            End With

            Return dest
        End Function

        ''' <summary>
        ''' カンウンタ情報
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As V74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V62.Device.UserAuth.Parameter.CTypeCounter) As V62.Device.UserAuth.Parameter.CTypeCounter
            ' A supplied dest is overwritten in place and returned; ConvertItem always passes
            ' Nothing, so each call from there creates a new counter.
            If dest Is Nothing Then
                dest = New V62.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function


        ''' <summary>
        ''' カンウンタ情報
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V62.Device.UserAuth.Parameter.CSizeCounter) As V62.Device.UserAuth.Parameter.CSizeCounter
            ' The size code and count are copied as they are; a Nothing source is not checked and
            ' raises a NullReferenceException on the first read.
            If dest Is Nothing Then
                dest = New V62.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class


End Namespace
