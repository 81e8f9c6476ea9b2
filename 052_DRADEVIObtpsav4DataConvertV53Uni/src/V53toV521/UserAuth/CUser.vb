'****************************************************************
' DataObjectV53 → DataObjectV521
'****************************************************************
Namespace V53toV521.UserAuth
    Public Class CUser


        ''' <summary>
        ''' コレクションの新規作成
        ''' </summary>
        ''' <param name="sourceList">変換前</param>
        ''' <param name="oAppOption">権限設定</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine. _
                              AppOption.CAppOption) As DataObjectV521.Device.UserAuth.CUserInfoCollection

            ' Every source user is converted into a new V521 object, since Nothing is passed as
            ' the destination, and added in source order. An empty source gives an empty
            ' collection.
            Dim destList As New DataObjectV521.Device.UserAuth.CUserInfoCollection
            Dim sourceinfo As DataObjectV53.Device.UserAuth.CUserInfo

            For Each sourceinfo In sourceList
                destList.Add(ConvertItem(sourceinfo, Nothing, oAppOption))
            Next

            Return destList
        End Function
        ''' <summary>
        ''' コレクションの追加
        ''' </summary>
        ''' <param name="sourceList">変換前</param>
        ''' <param name="destList">変換後</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <param name="oAppOption">権限設定</param>
        ''' <returns>終了インデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                             ByRef destList As DataObjectV521.Device.UserAuth.CUserInfoCollection, _
                                             ByVal intStartIndex As Integer, _
                                             ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine. _
                                             AppOption.CAppOption) As Integer
            Dim i As Integer
            Dim intAddressIndex As Integer
            ' Collects the destination positions that may be overwritten. It grows by one element
            ' per match and stays Nothing if none match.
            Dim dimArray() As Integer = Nothing

            intAddressIndex = 0
            ' Serves both as the cursor into dimArray and as the count of overwritten entries that
            ' is returned.
            Dim sourceIndex As Integer = 0

            Dim sourceinfo As DataObjectV53.Device.UserAuth.CUserInfo

            With destList
                ' The check is strict, so when intStartIndex is Count or higher, no slots are
                ' collected and 0 is returned.
                If intStartIndex < .Count Then

                    ' 追加、更新で完全に削除されたものとする
                    For i = intStartIndex To .Count - 1
                        ' Only destination entries flagged Appended or Modified are recorded as
                        ' slots; entries with any other flag are never touched.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                        DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve keeps the positions already stored while making
                                ' room for one more.
                                ReDim Preserve dimArray(intAddressIndex)
                                dimArray(intAddressIndex) = i
                                intAddressIndex = intAddressIndex + 1
                        End Select
                    Next

                    '削除されたものを追加扱いとする
                    If intAddressIndex > 0 Then
                        ' Source users flagged Registered or Modified fill the recorded slots in
                        ' order; other source users are skipped without consuming a slot.
                        For Each sourceinfo In sourceList
                            Select Case sourceinfo.EditFlag
                                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' When the slots run out, the rest of the source list is
                                    ' ignored.
                                    If sourceIndex >= intAddressIndex Then Exit For
                                    ' The existing destination user object is filled in place, so
                                    ' the return value is discarded.
                                    ConvertItem(sourceinfo, .Item(dimArray(sourceIndex)), oAppOption)
                                    sourceIndex = sourceIndex + 1
                            End Select
                        Next
                    End If
                End If
                ' For example, with slots at positions {1, 3} and one qualifying source user, only
                ' position 1 is overwritten and 1 is returned. Position 3 keeps its old data.
                Return sourceIndex
            End With
        End Function
        ''' <summary>
        ''' データの移行
        ''' </summary>
        ''' <param name="source">変換前</param>
        ''' <param name="dest">変換後</param>
        ''' <param name="oAppOption">権限設定</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CUserInfo, _
                                ByVal dest As DataObjectV521.Device.UserAuth.CUserInfo, _
                                ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine. _
                                AppOption.CAppOption) As DataObjectV521.Device.UserAuth.CUserInfo

            ' A Nothing source returns Nothing without creating or altering a destination.
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then
                ' A destination is created only when none is supplied; a supplied one is modified
                ' in place and returned.
                dest = New DataObjectV521.Device.UserAuth.CUserInfo
            End If

            With dest

                ' AuthUserSetting is always replaced by a freshly converted object, which is why
                ' the card data and refer settings below are written after this line.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Card data is copied only when the source method is exactly "CardAuth".
                        ' For any other method the destination's UserAuthData fields stay as they
                        ' were.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This writes into the AuthUserSetting built on the line above. Moving
                            ' it before that line would let the replacement discard it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' The counter lists are written only when the source has an AuthCounter.
                If Not source.AuthCounter Is Nothing Then
                    ' A new AuthCounter ensures the destination lists contain only the converted
                    ' source counters.
                    .AuthCounter = New DataObjectV521.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer
                        i = 0
                        .TotalCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' The source counter lists are read through Count without a Nothing check.
                        ' An empty list yields an empty destination list.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                ' The refer level is copied separately here because ConvertAuthUserSetting does
                ' not handle ReferLicence.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                Dim userReferLicenceGroup As DataObjectV521.Device.UserAuth.Parameter.CUserReferLicenceGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim i As Integer
                    ' Twenty group entries numbered "1" through "20" are appended to the group
                    ' list of the newly built AuthUserSetting. Only the number is set; no group
                    ' data is taken from the source.
                    For i = 1 To 20
                        userReferLicenceGroup = New DataObjectV521.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        userReferLicenceGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(userReferLicenceGroup)
                    Next
                End With

                ' The edit flag is mapped through the shared helper because the V53 and V521 enum
                ' types are distinct.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest

        End Function

        ''' <summary>
        ''' ユーザー認証設定
        ''' </summary>
        ''' <param name="source">変換前</param>
        ''' <param name="dest">変換後</param>
        ''' <param name="oAppOption">権限設定</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                               ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting, _
                                               ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine. _
                                               AppOption.CAppOption) As DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a caller passing a variable also receives the created object
            ' through it.
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting
            End If


            With dest
                ' Account, user and track fields are copied one to one.
                .AuthNo = source.AuthNo
                'CAS 認証関連の設定に追加する項目あり Ver 5.2X
                '(追加する項目の情報がわからないため対応しない)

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

                ' Each nested source block is read without a Nothing check, so all of them must be
                ' present on the source.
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
                    'Ver4.1で追加
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    ' Copy, print and print-send permissions go through the shared conversion
                    ' helper with the application option. Scan and fax-send values below are
                    ' copied unchanged.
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
        ''' 各プリントタイプ毎のカウンタ
        ''' </summary>
        ''' <param name="source">変換前</param>
        ''' <param name="dest">変換後</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
            ' Copies the counter type and count, creating the destination when none is given.
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 各用紙サイズ毎のカウンタ
        ''' </summary>
        ''' <param name="source">変換前</param>
        ''' <param name="dest">変換後</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
            ' Copies the paper size code and count, creating the destination when none is given.
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
