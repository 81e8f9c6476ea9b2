' Converts user authentication records from the V52 data model to the V72 one, field by field.
' CreateCollection and MoveCollection both pass each record through ConvertItem. ConvertItem
' builds the V72 auth user setting with ConvertAuthUserSetting, copies card authentication data
' and the counter lists through ConvertTypeCounter and ConvertSizeCounter, then fills reference
' permissions and the edit flag. CreateCollection makes a new V72 record for each source entry,
' while MoveCollection overwrites existing V72 entries marked Appended or Modified. IsMonochrome
' only changes how three function-limit values are carried across.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V52toV72.UserAuth
    ''' <summary>
    ''' ユーザー認証情報。
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' 【Unity変換】(パラメータ指定)
        ''' V52 CUserInfo オブジェクトから V72 の CUserInfo オブジェクトへの変換。(List全件)
        ''' </summary>
        ''' <param name="sourceList">V52 コレクションオブジェクト[in]</param>
        ''' <param name="oAppOption">その機器のAppOption[in]</param>
        ''' <param name="IsMonochrome">モノクロ機であれば、True</param>
        ''' <returns>V72 コレクションオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CUserInfoCollection
            ' Each source entry is converted into a fresh V72 object, because ConvertItem receives
            ' Nothing as its destination, and the results are passed to Add in source order.
            Dim dest As DataObjectV72.Device.UserAuth.CUserInfoCollection = New DataObjectV72.Device.UserAuth.CUserInfoCollection
            For Each item As DataObjectV52.Device.UserAuth.CUserInfo In sourceList
                ' A Nothing entry in sourceList makes ConvertItem return Nothing, and that value
                ' is handed to Add as it is.
                dest.Add(CUser.ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next
            Return dest
        End Function

        ''' <summary>
        ''' 【Unity変換】(パラメータ指定)
        ''' V52 CUserInfo オブジェクトから V72 の CUserInfo オブジェクトへの変換。(List全件)
        ''' </summary>
        ''' <param name="sourceList">V52 コレクションオブジェクト[in]</param>
        ''' <param name="destList">V72 コレクションオブジェクト[in, out], Nothing 禁止。変換内容追加時に、必ず、Count が更新されます。</param>
        ''' <param name="intStartIndex">参照する最初の Index (0 から始まります)。有効な値を超えているなら、処理を行いません。</param>
        ''' <param name="oAppOption">その機器のAppOption[in]</param>
        ''' <param name="IsMonochrome">モノクロ機であれば、True</param>
        ''' <returns>処理した件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
            ' arrList collects the destList indexes that may be overwritten and CounterAdd counts
            ' them. CounterDeside counts the source records already written into those slots and
            ' is the value returned.
            Dim arrList() As Integer = Nothing
            Dim CounterAdd As Integer = 0
            Dim CounterDeside As Integer = 0
            With destList
                ' Nothing is converted and 0 is returned unless intStartIndex is below Count.
                ' For example, with Count 3 only start indexes 0 to 2 do any work.
                If intStartIndex < .Count Then
                    ' First pass: from intStartIndex to the end, record in order each V72 entry
                    ' whose edit flag is Appended or Modified; entries with any other flag are
                    ' never touched.
                    For ListIndex As Integer = intStartIndex To .Count - 1
                        Select Case .Item(ListIndex).EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The index array grows by one slot per match, so after the loop
                                ' it holds exactly CounterAdd indexes.
                                ReDim Preserve arrList(CounterAdd)
                                arrList(CounterAdd) = ListIndex
                                CounterAdd += 1
                        End Select
                    Next ListIndex
                    ' With no Appended or Modified slot, nothing is converted and 0 is returned.
                    If CounterAdd > 0 Then
                        ' Second pass: source records flagged Deleted or Registered are paired in
                        ' order with the collected slots and converted into those existing V72
                        ' objects. For example, slots {1, 3} and source flags Registered,
                        ' Appended, Deleted, Registered send the first record into index 1 and the
                        ' third into index 3. The fourth record then finds both slots used, the
                        ' loop exits and 2 is returned.
                        For Each oItem As DataObjectV52.Device.UserAuth.CUserInfo In sourceList
                            Select Case oItem.EditFlag
                                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' The slot check runs only when a matching source record
                                    ' arrives, so matching records beyond the available slots stay
                                    ' unconverted.
                                    If CounterDeside >= CounterAdd Then Exit For
                                    ConvertItem(oItem, .Item(arrList(CounterDeside)), oAppOption, IsMonochrome)
                                    CounterDeside += 1
                            End Select
                        Next oItem
                    End If
                End If
            End With
            ' The returned count is the number of source records written and is never more than
            ' the number of collected slots.
            Return CounterDeside
        End Function

        ''' <summary>
        ''' 【Unity変換】(パラメータ指定)
        ''' V52 CUserInfo オブジェクトから V72 の CUserInfo オブジェクトへの変換。(1件)
        ''' </summary>
        ''' <param name="source">V52 CUserInfo オブジェクト[in]</param>
        ''' <param name="dest">V72 CUserInfo オブジェクト[in, out], Nothing 可能。ただし、指定されていた場合は、情報が追加されます。</param>
        ''' <param name="oAppOption">その機器のAppOption[in]</param>
        ''' <param name="IsMonochrome">モノクロ機であれば、True</param>
        ''' <returns>V72 CUserInfo オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV72.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption, _
                                           ByVal IsMonochrome As Boolean _
                                          ) As DataObjectV72.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing and leaves any given dest unchanged.
            If source Is Nothing Then Return Nothing

            ' When dest is given, that object is filled in place and returned; otherwise a new V72
            ' record is created.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.CUserInfo
            With dest
                ' The auth user setting is always rebuilt as a new object, because Nothing is
                ' passed as its destination, so any setting already on dest is replaced.
                .AuthUserSetting = UserAuth.CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                ' V38以降
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' カードのみ設定可能
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card data lives on the auth user setting, so it is copied onto the
                            ' newly built setting here and not inside ConvertAuthUserSetting.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' With no source counter, the dest counter keeps its values. Otherwise a new
                ' counter object replaces it and each list below is rebuilt from scratch.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New DataObjectV72.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType


                        Dim index As Integer = 0
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five counter loops reads the matching source list whenever
                        ' AuthCounter exists; an empty source list produces an empty V72 list.
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter, which copies SizeCode and
                        ' Count, while the four lists above copy CounterType and Count.
                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If

                ' The refer level is copied here because ConvertAuthUserSetting does not carry the
                ' ReferLicence part across.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                ' 参照権限の作成
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim referLicenceList As DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup = Nothing
                    ' Twenty reference groups numbered "1" to "20" are appended to the new
                    ' setting's ReferGroupList. They carry only a group number, not any V52 group
                    ' data.
                    For index As Integer = 1 To 20
                        referLicenceList = New DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referLicenceList.ReferGroupNo = index.ToString
                        .ReferGroupList.Add(referLicenceList)
                    Next
                End With

                ' The V52 edit flag is mapped to the V72 one through Common.CCommon.GetEditFlag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

#Region "サブルーチン(V52→V72)"

        ''' <summary>
        ''' V52→V72
        ''' Unity変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
            ' Because dest is ByRef, a setting created here is also handed back through the
            ' caller's variable. source must not be Nothing, since it is read without a check.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                ' Plain values, including the password and the overwrite-password flag, are copied
                ' unchanged.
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

                ' Nested settings are written through local references into the sub-objects dest
                ' already holds, not replaced, so dest must expose them before this point.
                Dim oTotalPrint As DataObjectV72.Device.UserAuth.Parameter.CTotalPrint = .TotalPrint
                oTotalPrint.Limit = source.TotalPrint.Limit
                oTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn

                Dim oBwPrint As DataObjectV72.Device.UserAuth.Parameter.CBwPrint = .BwPrint
                oBwPrint.IsLimitOn = source.BwPrint.IsLimitOn
                oBwPrint.IsPrint = source.BwPrint.IsPrint
                oBwPrint.Limit = source.BwPrint.Limit

                Dim oColorPrint As DataObjectV72.Device.UserAuth.Parameter.CColorPrint = .ColorPrint
                oColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
                oColorPrint.IsPrint = source.ColorPrint.IsPrint
                oColorPrint.Limit = source.ColorPrint.Limit

                .ColorSend.IsSend = source.ColorSend.IsSend

                Dim oFunctionLimit As DataObjectV72.Device.UserAuth.Parameter.CFunctionLimit = .FunctionLimit
                oFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint
                oFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan
                oFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                oFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy
                oFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                oFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox
                oFunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                oFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                oFunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                'V42以降
                oFunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                oFunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                'V50以降
                oFunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                'IsEnableCopy2はモノクロ機対応においてValue値が異なる為個別に制御する必要有り
                If IsMonochrome = False Then
                    oFunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2
                    oFunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2
                    oFunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    '値は互換維持の為 BlackOnlyをAllに変更
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then oFunctionLimit.EnableCopy2 = "All" Else oFunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2
                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then oFunctionLimit.EnablePrint2 = "All" Else oFunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2
                    If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then oFunctionLimit.EnablePrintSend2 = "All" Else oFunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                End If
                ' Scan and fax-send limits are copied without the monochrome rule.
                oFunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2
                oFunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair of the box limit
                ' are copied.
                Dim oBoxNumberLimit As DataObjectV72.Device.UserAuth.Parameter.CUserBoxLimit = .BoxNumberLimit
                oBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
                oBoxNumberLimit.Limit = source.BoxNumberLimit.Limit
                oBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn
                oBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue
            End With

            Return dest
        End Function

        ''' <summary>
        ''' V52→V72
        ''' Unity変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            ' A new counter is made when dest is Nothing and, since dest is ByRef, is also handed
            ' back through it; source is read without a check.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' V52→V72
        ''' Unity変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            ' A new size counter is made when dest is Nothing and is also handed back through the
            ' ByRef dest; source is read without a check.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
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
