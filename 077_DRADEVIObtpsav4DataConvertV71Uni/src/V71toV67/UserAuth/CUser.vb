' Converts V71 user authentication records into V67 ones, either as a newly built collection
' (CreateCollection) or by overwriting entries already held in a V67 collection (MoveCollection).
' Both paths hand each user to ConvertItem. ConvertItem builds the authority settings through
' ConvertAuthUserSetting, rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag. All members are Shared and keep no state between
' calls. The option object is only passed through to the conversion of the print-related function
' limits.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71

Namespace V71toV67.UserAuth
''' <summary>
''' プリントは印刷枚数をコンバートする実装をしている、ので別でコンバート処理を実装
''' </summary>
''' <remarks></remarks>
Public Class CUser
#Region "Publicメソッド"
    ''' <summary>
    ''' Converts every source user, in order, into a new V67 object, so the result has one element
    ''' per source element. ConvertItem returns Nothing for a Nothing element, and that Nothing is
    ''' added as it is. An empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V71.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Device.UserAuth.CUserInfoCollection
        Dim destList As New Device.UserAuth.CUserInfoCollection

        For Each oSourceItem As V71.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(oSourceItem, Nothing, oAppOption))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Writes converted users over existing destination entries instead of adding new ones, and
    ''' returns how many were written. It first records, from intStartIndex onward, the positions of
    ''' destination entries flagged Appended or Modified. It then walks the source and converts each
    ''' Appended, Registered or Modified user into the next recorded position. Example: destination
    ''' flags Appended, Registered, Modified at positions 2, 3 and 4 record positions 2 and 4. The
    ''' first two qualifying source users go there, a third ends the loop, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V71.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        Dim intIndex As Integer
        ' Holds the recorded destination positions in scan order. It grows by one element per
        ' match and stays Nothing when nothing matches.
        Dim targetIndexArray() As Integer = Nothing
        Dim targetIndexArrayIndex As Integer = 0
        Dim sourceIndex As Integer = 0

        With destList
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < .Count Then
                For intIndex = intStartIndex To .Count - 1

                    Select Case .Item(intIndex).EditFlag
                        Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                            '編集対象が見つかった
                            ReDim Preserve targetIndexArray(targetIndexArrayIndex)
                            targetIndexArray(targetIndexArrayIndex) = intIndex
                            targetIndexArrayIndex = targetIndexArrayIndex + 1
                    End Select
                Next

                ' With no recorded position the source is never read and 0 is returned.
                If targetIndexArrayIndex > 0 Then
                    For Each oSourceItem As V71.Device.UserAuth.CUserInfo In sourceList

                        Select Case oSourceItem.EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' Stops once every recorded position has been used, so surplus
                                ' source users are dropped and sourceIndex equals the number
                                ' written.
                                If sourceIndex >= targetIndexArrayIndex Then Exit For
                                ConvertItem(oSourceItem, .Item(targetIndexArray(sourceIndex)), oAppOption)
                                sourceIndex = sourceIndex + 1
                        End Select
                    Next

                End If
            End If
        End With

        Return sourceIndex
    End Function

    ''' <summary>
    ''' Converts one user into dest, creating a new object when dest is Nothing, and returns it. A
    ''' Nothing source returns Nothing without touching dest. The source's AuthUserSetting must be
    ''' present, because its fields and its ReferLicence are read without a check.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V71.Device.UserAuth.CUserInfo, ByVal dest As Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Device.UserAuth.CUserInfo
        Dim I As Integer
        Dim oDestReferLicenceGroup As Device.UserAuth.Parameter.CUserReferLicenceGroup

        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then dest = New Device.UserAuth.CUserInfo()

        With dest
            ' The authority settings are always built into a fresh object that replaces whatever
            ' dest held. That is why the card data and the refer-licence values below are written
            ' after this line: written earlier, they would be lost.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Card data is copied only when the method is exactly "CardAuth". For any
                    ' other method, dest's UserAuthData fields keep their current values and the
                    ' card data in the new settings is not set.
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

            ' When the source has counters, dest gets a new counter object and every list is
            ' rebuilt from the source, element by element. When the source has none, dest's
            ' existing AuthCounter is left in place.
            If Not source.AuthCounter Is Nothing Then
                .AuthCounter = New Device.UserAuth.Parameter.CAuthCounter()

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    I = 0
                    .TotalCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection()
                    For I = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(I), Nothing))
                    Next

                    .CopyCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection()
                    For I = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(I), Nothing))
                    Next

                    .PrintCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection()
                    For I = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(I), Nothing))
                    Next

                    .ScanFaxCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection()
                    For I = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(I), Nothing))
                    Next

                    .TotalSizeCounterList = New Device.UserAuth.Parameter.CSizeCounterCollection()
                    For I = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(I), Nothing))
                    Next

                End With

            End If

            'ユーザが持つグループ準拠付与閲覧権限は20固定とする
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting

                ' Adds twenty groups, numbered "1" through "20", to the list of the fresh settings
                ' object. Each group carries only its number and takes nothing else from the
                ' source.
                For I = 1 To 20
                    oDestReferLicenceGroup = New Device.UserAuth.Parameter.CUserReferLicenceGroup
                    oDestReferLicenceGroup.ReferGroupNo = I.ToString

                    .ReferGroupList.Add(oDestReferLicenceGroup)
                Next
            End With

            ' GetEditFlag maps the V71 edit flag to its V67 value.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the V71 authority settings field by field into dest, creating it when dest is
    ''' Nothing; because dest is ByRef, the caller's variable also receives the new object.
    ''' Sub-objects such as TotalPrint and FunctionLimit are written in place on dest, not replaced.
    ''' The source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V71.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Device.UserAuth.Parameter.CAuthUserSetting
        If dest Is Nothing Then dest = New Device.UserAuth.Parameter.CAuthUserSetting()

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
            '全般部数情報
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            'アクセス許可マスク部数情報
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            'アクセス許可マスク部数情報
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            'アクセス許可カラー送信
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            '機能毎使用制限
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
                ' Only these three print-related limits go through
                ' ConvertFunctionLimitV71toV67forPrint, which also receives oAppOption. The scan
                ' and fax-send limits below are copied unchanged.
                .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV71toV67forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV71toV67forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV71toV67forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
            'BOX番号制限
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
    ''' Copies type and count into dest, allocating it when dest is Nothing. The callers in this
    ''' class pass Nothing and use only the return value.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Device.UserAuth.Parameter.CTypeCounter) As Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then dest = New Device.UserAuth.Parameter.CTypeCounter()

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Follows the same pattern as ConvertTypeCounter, carrying the size code and count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Device.UserAuth.Parameter.CSizeCounter) As Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then dest = New Device.UserAuth.Parameter.CSizeCounter()

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region

End Class
End Namespace
