' Converts user-authentication records from the V66 data-object model into the V60 model.
' CreateCollection builds a new V60 collection by passing every source row through ConvertItem,
' while MoveCollection writes converted rows into existing destination rows from a start index
' onward. ConvertItem is the per-user step: it hands the settings block to ConvertAuthUserSetting
' and each counter entry to ConvertTypeCounter or ConvertSizeCounter, then fills card data,
' refer-licence settings and flags itself. All methods are Shared and keep no state between calls;
' the CAppOption argument is passed down and is used only for the print-related function limits.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V66toV60.UserAuth

    Public Class CUser

        ''' <summary>
        ''' Each source row is converted with a Nothing destination, so ConvertItem allocates a new
        ''' CUserInfo per row and the result keeps the source order and count; a Nothing source row
        ''' makes ConvertItem return Nothing, and that value is passed to Add.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
            Dim destList As New CUserInfoCollection
            Dim source As DataObjectV66.Device.UserAuth.CUserInfo
            For Each source In sourceList
                destList.Add(ConvertItem(source, Nothing, oAppOption))
            Next
            Return (destList)
        End Function
        ''' <summary>
        ''' StartIndexからdestListの最終行までを１行ずつコンバートします。sourceListの行をすべてコンバートしていることが前提です。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns>コンバートした行数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            Dim index As Integer
            ' Holds the indexes of destination rows from intStartIndex onward whose edit flag is
            ' Appended or Modified; ReDim Preserve grows it by one slot per match, so it stays
            ' Nothing when no row matches.
            Dim listAddItemNo() As Integer = Nothing
            Dim addItemCount As Integer = 0
            Dim i As Integer = 0
            Dim source As DataObjectV66.Device.UserAuth.CUserInfo

            With destList
                ' When intStartIndex is past the last row, for example 5 on a five-row list,
                ' nothing is scanned and the method returns 0.
                If intStartIndex <= (.Count - 1) Then
                    For index = intStartIndex To .Count - 1
                        Select Case .Item(index).EditFlag
                            Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve listAddItemNo(addItemCount)
                                listAddItemNo(addItemCount) = index
                                addItemCount += 1
                        End Select
                    Next
                    '行追加データ（Db)がある場合
                    If addItemCount > 0 Then
                        ' Example: destination rows 3 and 5 are flagged and the source holds rows
                        ' flagged Registered, Appended, Modified in that order; the first goes
                        ' into row 3, the second into row 5, and the third hits the Exit For.
                        ' Source rows with any other flag are skipped without using up a slot.
                        For Each source In sourceList
                            Select Case source.EditFlag
                                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Pairs rows by order: the i-th source row flagged Add, Refer
                                    ' or Update is written into the i-th destination row flagged
                                    ' Add or Update. Once every slot is filled, the remaining
                                    ' items are not moved.
                                    If i >= addItemCount Then Exit For
                                    ' Because dest is an existing object, ConvertItem fills it in
                                    ' place instead of allocating, so the change shows in destList
                                    ' and the return value can be ignored.
                                    ConvertItem(source, .Item(listAddItemNo(i)), oAppOption)
                                    i += 1
                            End Select
                        Next
                    End If

                End If
            End With
            ' The count of rows actually written: at most addItemCount, and fewer when the source
            ' has fewer qualifying rows.
            Return i
        End Function
        ''' <summary>
        ''' Fills dest when one is given, otherwise a new CUserInfo. A Nothing source returns
        ''' Nothing and leaves dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, oAppOption As CAppOption) As CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If
            Dim index As Integer
            Dim referLicenceGroupItem As CUserReferLicenceGroup
            If dest Is Nothing Then
                dest = New CUserInfo
            End If

            With dest
                ' Nothing is passed as the target, so dest's settings object is replaced by a
                ' freshly built one instead of being updated; the card data and refer-licence
                ' values below are written into this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    ' Writes into the UserAuthData object dest already holds. Card fields are
                    ' copied only when the method is exactly "CardAuth"; any other method leaves
                    ' them as they were.
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' ConvertAuthUserSetting does not copy CardAuthData, so this is the
                            ' only place it reaches the destination, and only for card
                            ' authentication.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' The counter and all five lists are rebuilt from scratch, so converting into
                    ' the same dest twice does not duplicate entries. If the source has no
                    ' AuthCounter, dest's existing one is kept.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        index = 0
                        .TotalCounterList = New CTypeCounterCollection
                        ' Index loops run to Count - 1, so an empty source list adds nothing and
                        ' leaves an empty collection.
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                        Next
                        .CopyCounterList = New CTypeCounterCollection
                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                        Next
                        .PrintCounterList = New CTypeCounterCollection
                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                        Next
                        ' Size counters go through ConvertSizeCounter; the four lists above use
                        ' ConvertTypeCounter.
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If

                ' Refer level settings are copied straight across after the settings object was
                ' rebuilt on the first step of this method.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty group entries numbered "1" through "20" are generated here rather
                    ' than copied from the source; only ReferGroupNo is set on each.
                    For index = 1 To 20
                        referLicenceGroupItem = New CUserReferLicenceGroup
                        referLicenceGroupItem.ReferGroupNo = index.ToString
                        .ReferGroupList.Add(referLicenceGroupItem)
                    Next index
                End With

                '共通
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV60.Common.CCommon.GetEditFlag(source.EditFlag)
                ' The edit flag just above is mapped by CCommon.GetEditFlag, while the
                ' counter-clear flag is copied unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return (dest)
        End Function

        ''' <summary>
        ''' dest is ByRef, so a caller passing a Nothing variable gets the new object assigned back
        ''' to it as well as returned. Each nested With writes into the sub-objects that dest
        ''' already holds.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting( _
            ByVal source As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting
            If (dest Is Nothing) Then
                dest = New DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting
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
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' Only the copy, print and print-send limits are mapped through
                    ' ConvertFunctionLimitV66toV60forPrint using oAppOption; the scan and fax
                    ' limits below are copied as-is.
                    .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV66toV60forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV66toV60forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV66toV60forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied,
                ' keeping both forms of the box limit in step.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return (dest)
        End Function

        ''' <summary>
        ''' Copies the counter type and count one-to-one; like the other helpers it allocates a
        ''' destination when given Nothing and assigns it back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            If (dest Is Nothing) Then
                dest = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return (dest)
        End Function

        ''' <summary>
        ''' Same pattern for size counters: the size code and count are copied, and a new
        ''' destination is created when Nothing is passed.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            If (dest Is Nothing) Then
                dest = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return (dest)
        End Function
    End Class

End Namespace
