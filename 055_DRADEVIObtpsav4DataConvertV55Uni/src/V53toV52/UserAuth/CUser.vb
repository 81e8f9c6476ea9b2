' Converts user authentication data from V53 data objects into V52 data objects. CreateCollection
' builds a new V52 collection by passing each source entry through ConvertItem, while
' MoveCollection writes converted entries into existing V52 entries that are flagged Appended or
' Modified. ConvertItem hands the user settings to ConvertAuthUserSetting and each counter entry
' to ConvertTypeCounter or ConvertSizeCounter, then fills the card data, refer licence and edit
' flag itself. The CAppOption value is passed down only to the function-limit conversion for the
' copy, print and print-send permissions.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV52.Common.CCommon
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V53toV52.UserAuth
    ''' <summary>
    ''' All members are Shared and the class keeps no state, so each call depends only on its
    ''' arguments.
    ''' </summary>
    Public Class CUser


#Region "functions"
        ''' <summary>
        ''' データコレクションの変換
        ''' </summary>
        ''' <param name="sourceList">コピー元コレクション</param>
        ''' <returns>変換済みコレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV52.Device.UserAuth.CUserInfoCollection
            ' No existing target is passed to ConvertItem, so every entry in the result is a newly
            ' created V52 object.
            Dim destList As New DataObjectV52.Device.UserAuth.CUserInfoCollection
            Dim source As Device.UserAuth.CUserInfo
            For Each source In sourceList
                ' A Nothing entry in sourceList makes ConvertItem return Nothing, which is still
                ' added, so destList ends with the same count as sourceList.
                destList.Add(ConvertItem(source, Nothing, oAppOption))
            Next
            Return destList
        End Function 'CreateCollection

        ''' <summary>
        ''' コピー元コレクションの内容をコピー先コレクションへコピーする
        ''' </summary>
        ''' <param name="sourceList">コピー元コレクション</param>
        ''' <param name="destList">コピー先コレクション</param>
        ''' <returns>コピー数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV52.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            Dim intIndex, intDataCount As Integer
            ' objPos starts as Nothing and grows by one slot per match, holding the destList
            ' indexes that may be overwritten.
            Dim objPos() As Integer = Nothing
            intDataCount = 0
            Dim intCopyCnt As Integer = 0
            Dim source As Device.UserAuth.CUserInfo

            With destList
                ' Nothing is copied and 0 is returned unless intStartIndex lies within destList.
                ' With 5 entries, a start of 3 scans indexes 3 and 4, and a start of 4 scans
                ' index 4.
                If intStartIndex <= (.Count - 1) Then
                    '情報のコピー先を求めるため、新規のインデックスの位置を求める
                    For intIndex = intStartIndex To .Count - 1
                        '新規はaddのみでよい
                        Select Case .Item(intIndex).EditFlag
                            ' Appended and Modified share this empty branch and fall through to be
                            ' recorded; any other flag skips the index.
                            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select

                        ' For example, with index 3 Deleted and indexes 4 and 5 Modified from a
                        ' start of 3, objPos becomes {4, 5} and intDataCount is 2.
                        ReDim Preserve objPos(intDataCount)
                        objPos(intDataCount) = intIndex
                        intDataCount += 1
                    Next 'intIndex

                    ' With no eligible slots the source is never scanned and the function returns
                    ' 0.
                    If intDataCount > 0 Then
                        '求めた新規のインデックス位置へ情報をコピーする
                        For Each source In sourceList
                            ' Source entries with any other flag are skipped without using up a
                            ' slot, and Deleted entries are accepted here even though Deleted
                            ' targets are not.
                            Select Case source.EditFlag
                                ' Each matching source entry fills the next collected slot in
                                ' order, so the nth such entry overwrites destList(objPos(n - 1)).
                                ' Matching source entries beyond the slots found are not copied.
                                Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Deleted
                                    If intCopyCnt >= intDataCount Then Exit For
                                    ' The existing destList object is filled in place, so the
                                    ' return value is not needed; the slot cannot be Nothing
                                    ' because its EditFlag was already read.
                                    ConvertItem(source, destList(objPos(intCopyCnt)), oAppOption)
                                    intCopyCnt += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The count is the number of destList entries overwritten, which never exceeds
            ' intDataCount.
            Return intCopyCnt
        End Function 'MoveCollection

        ''' <summary>
        ''' データの変換
        ''' </summary>
        ''' <param name="source">コピー元コレクション</param>
        ''' <returns>変換済みコレクション</returns>
        Public Shared Function ConvertItem(ByVal source As Device.UserAuth.CUserInfo, ByVal dest As DataObjectV52.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV52.Device.UserAuth.CUserInfo
            ' A Nothing source returns at once without creating a target.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV52.Device.UserAuth.CUserInfo

            With dest
                ' AuthUserSetting is always replaced by a new object because Nothing is passed as
                ' its target, so any settings on an existing dest are discarded, even when called
                ' from MoveCollection; the card data and refer licence below are written onto this
                ' new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    With dest.UserAuthData
                        ' Only the "CardAuth" method copies the authentication data; for any other
                        ' method dest.UserAuthData keeps its existing values.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData is copied only together with card authentication, onto
                            ' the setting object just created.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' When the source has no counter, dest.AuthCounter is left as it was rather than
                ' cleared.
                If Not (source.AuthCounter Is Nothing) Then
                    ' A new counter object is built on each call, so every list below is rebuilt
                    ' from the source instead of merged with earlier values.
                    dest.AuthCounter = New DataObjectV52.Device.UserAuth.Parameter.CAuthCounter
                    Dim destCounter As DataObjectV52.Device.UserAuth.Parameter.CAuthCounter = dest.AuthCounter
                    Dim indexCnt As Integer

                    destCounter.AuthNo = source.AuthCounter.AuthNo
                    destCounter.UserType = source.AuthCounter.UserType
                    indexCnt = 0
                    destCounter.TotalCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' An empty source list gives a loop from 0 to -1, leaving the new list empty.
                    For indexCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        destCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(indexCnt), Nothing))
                    Next
                    destCounter.CopyCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                    For indexCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        destCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(indexCnt), Nothing))
                    Next
                    destCounter.PrintCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                    For indexCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        destCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(indexCnt), Nothing))
                    Next
                    destCounter.ScanFaxCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                    For indexCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        destCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(indexCnt), Nothing))
                    Next
                    ' Size counters go through ConvertSizeCounter, which copies the size code in
                    ' place of the counter type.
                    destCounter.TotalSizeCounterList = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection
                    For indexCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        destCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(indexCnt), Nothing))
                    Next
                End If

                ' The refer level flag and value come straight from the source settings.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim referGroup As DataObjectV52.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    Dim intGroupCnt As Integer
                    ' Twenty groups numbered "1" to "20" as strings are appended; they are not
                    ' taken from the source and carry only their number.
                    For intGroupCnt = 1 To 20
                        referGroup = New DataObjectV52.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referGroup.ReferGroupNo = intGroupCnt.ToString
                        .ReferGroupList.Add(referGroup)
                    Next
                End With

                ' The edit flag goes through GetEditFlag rather than a direct assignment because
                ' the V53 and V52 flag enums are separate types.
                .EditFlag = GetEditFlag(source.EditFlag)

                ' The counter-clear request is carried over unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function 'ConvertItem

        ''' <summary>
        ''' データの変換
        ''' </summary>
        ''' <param name="source">コピー元データ</param>
        ''' <param name="dest">コピー先データ</param>
        Public Shared Function ConvertAuthUserSetting(ByVal source As Device.UserAuth.Parameter.CAuthUserSetting, _
                                             ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a caller passing a Nothing variable also gets the new object in
            ' that variable; ConvertItem passes a literal Nothing and uses only the return value.
            If dest Is Nothing Then dest = New DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting

            With dest
                ' The source and each of its nested setting objects are read without a Nothing
                ' check, and the target's nested objects are written into as they already exist on
                ' dest.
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
                    ' Copy, print and print-send second-level limits are converted with the
                    ' application options, while the scan and fax-send values below are copied as
                    ' they are.
                    .EnableCopy2 = ConvertFunctionLimitV53toV52forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = ConvertFunctionLimitV53toV52forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = ConvertFunctionLimitV53toV52forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' Both the Limit/IsLimitOn pair and the LimitValue/LimitOn pair are copied.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With
            Return dest
        End Function 'ConvertAuthUserSetting

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when Nothing; like the other
        ''' ByRef targets, a Nothing variable passed by the caller receives the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As Device.UserAuth.Parameter.CTypeCounter, _
                                                        ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count into dest, creating dest when Nothing, in the same way as
        ''' ConvertTypeCounter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

    End Class 'CUser
End Namespace
