' Converts V71 user authentication records into V41 user records, either as a new collection or by
' writing over existing V41 entries. CreateCollection and MoveCollection both pass each record to
' ConvertItem. ConvertItem builds the user settings through ConvertAuthUserSetting and rebuilds
' the per-user counters through ConvertTypeCounter and ConvertSizeCounter. Each conversion
' function creates its destination only when it is handed Nothing, so the same code serves both
' creating and overwriting. The application option object is passed down to
' ConvertAuthUserSetting, where it decides how black-only function permissions map to Booleans.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV41.Common


Namespace V71toV41.UserAuth
Public Class CUser

#Region "共有関数"

    ''' <summary>
    '''     ユーザー情報コレクション変換関数 
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <returns>変換先コレクション</returns>
    Public Shared Function CreateCollection(sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV41.Device.UserAuth.CUserInfoCollection
        ' Each source item yields one new V41 item, in source order, so an empty source list gives
        ' an empty collection. Passing Nothing as the destination makes ConvertItem allocate every
        ' result.
        Dim resultList As New v4.DataObjectV41.Device.UserAuth.CUserInfoCollection()
        For Each source As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
            resultList.Add(ConvertItem(source, Nothing, oAppOption))
        Next

        Return resultList

    End Function

    ''' <summary>
    '''     ユーザー情報コレクション変換関数
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <param name="destList">変換先コレクション</param>
    ''' <param name="intStartIndex">コレクションのスタートインデックス</param>
    ''' <returns>コレクション変換後コレクションサイズ</returns>
    Public Shared Function MoveCollection(sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV41.Device.UserAuth.CUserInfoCollection, intStartIndex As Integer, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        ' Works in two passes. The first pass records the indexes, from intStartIndex on, of
        ' destination items flagged Appended or Registered. The second pass pours qualifying
        ' sources into those slots in order. Example: with intStartIndex 2 and slots found at 2
        ' and 4, the first qualifying source overwrites item 2, the second overwrites item 4, and
        ' 2 is returned.
        Dim intIndex As Integer
        Dim intArrayCount As Integer = 0
        Dim intArray() As Integer = Nothing
        Dim intConvertCount As Integer = 0

        With destList
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < .Count Then
                For intIndex = intStartIndex To (.Count - 1)
                    Select Case .Item(intIndex).EditFlag
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' ReDim Preserve grows the slot array by one element per match and
                            ' keeps the indexes already recorded.
                            ReDim Preserve intArray(intArrayCount)
                            intArray(intArrayCount) = intIndex
                            intArrayCount = intArrayCount + 1
                    End Select
                Next

                ' When no eligible slot is found, the source list is never read and 0 is returned.
                If intArrayCount > 0 Then
                    For Each source As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                        Select Case source.EditFlag
                            ' Sources flagged Modified qualify here, even though slots are chosen
                            ' only from Appended and Registered items. A source is therefore
                            ' matched by its position among qualifying sources, not by its own
                            ' flag.
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended,
                                    DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified,
                                    DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Stops once every slot is filled; qualifying sources beyond that
                                ' point are neither converted nor counted.
                                If intConvertCount >= intArrayCount Then Exit For
                                ' The return value is discarded, because ConvertItem writes into
                                ' the non-Nothing destination item passed to it, which stays at
                                ' its index in destList.
                                ConvertItem(source, .Item(intArray(intConvertCount)), oAppOption)
                                intConvertCount += 1
                        End Select

                    Next
                End If
            End If
        End With

        Return intConvertCount

    End Function

    ''' <summary>
    '''     ユーザー情報変換関数
    ''' </summary>
    ''' <param name="source">ユーザー情報(元)</param>
    ''' <param name="dest">ユーザー情報(先)</param>
    ''' <returns>ユーザー情報(先)</returns>
    Public Shared Function ConvertItem(source As DataObjectV71.Device.UserAuth.CUserInfo, dest As v4.DataObjectV41.Device.UserAuth.CUserInfo, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV41.Device.UserAuth.CUserInfo
        Dim intIndex As Integer

        ' A Nothing source returns Nothing without touching dest, so CreateCollection would add a
        ' Nothing entry for such a source.
        If source Is Nothing Then Return Nothing

        ' Only a Nothing dest gets a new object; a given dest is updated in place and is itself
        ' returned.
        If dest Is Nothing Then dest = New DataObjectV41.Device.UserAuth.CUserInfo()

        Dim rvItem As DataObjectV41.Device.UserAuth.CUserInfo = dest

        'ユーザー設定情報(基本メニュー)
        rvItem.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

        If source.UserAuthData IsNot Nothing Then
            ' ユーザー認証データ
            With rvItem.UserAuthData

                'カード認証の場合はユーザー認証データもコピーする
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

        ' When the source has no counters, dest.AuthCounter is left as it was. Otherwise a new
        ' counter object replaces it, so counters from an overwritten item never mix with
        ' converted ones.
        If source.AuthCounter IsNot Nothing Then
            ' ユーザー別カウンター
            rvItem.AuthCounter = New DataObjectV41.Device.UserAuth.Parameter.CAuthCounter()

            With rvItem.AuthCounter
                .AuthNo = source.AuthCounter.AuthNo
                .UserType = source.AuthCounter.UserType

                ' Each of the five counter lists is rebuilt as a new collection, with one
                ' converted entry per source entry in source order. An empty source list gives an
                ' empty destination list.
                intIndex = 0
                .TotalCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection()
                For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                    .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                Next

                .CopyCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection()
                For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                    .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                Next

                .PrintCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection()
                For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                    .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
                Next

                .ScanFaxCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection()
                For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                    .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                Next

                .TotalSizeCounterList = New DataObjectV41.Device.UserAuth.Parameter.CSizeCounterCollection()
                For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                    .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                Next
            End With

        End If

        ' ConvertAuthUserSetting does not copy the refer licence, so the level setting is copied
        ' here into the settings object created above.
        With rvItem.AuthUserSetting.ReferLicence.ReferLevelSetting
            .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
            .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

        End With

        With rvItem.AuthUserSetting.ReferLicence.ReferGroupSetting

            ' Twenty refer groups are appended on every call, numbered "1" through "20" as
            ' strings. The source's own group list is not read.
            For intIndex = 1 To 20
                Dim tmpReferGroup As New DataObjectV41.Device.UserAuth.Parameter.CUserReferLicenceGroup
                tmpReferGroup.ReferGroupNo = intIndex.ToString
                .ReferGroupList.Add(tmpReferGroup)
            Next

        End With

        ' The edit flag goes through CCommon.GetEditFlag because the V71 and V41 flags are
        ' separate enum types.
        rvItem.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        rvItem.IsExecuteCounterClear = source.IsExecuteCounterClear

        Return dest

    End Function

    ''' <summary>
    '''     ユーザー設定情報変換関数
    ''' </summary>
    ''' <param name="source">ユーザー設定情報(元)</param>
    ''' <param name="dest">ユーザー設定情報(先)</param>
    ''' <returns>ユーザー設定情報(先)</returns>
    Public Shared Function ConvertAuthUserSetting(source As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting

        ' Writes into the passed dest, or into a new object when dest is Nothing. Because dest is
        ' ByRef, a caller's Nothing variable also receives the new object.
        If dest Is Nothing Then dest = New DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting()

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

            ' トータルプリント枚数
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' モノクロ印刷枚数
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            ' フルカラー印刷枚数
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            ' フルカラー送信
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            ' 機能利用制限
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                ' The value "FaxOnly" becomes "Off"; any other value passes through unchanged.
                If source.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                    .EnableAddressManualInput = "Off"
                Else
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                End If
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                ' The five permission flags copied just above are overwritten here from the V71
                ' string fields, so those earlier copies have no lasting effect. For each field,
                ' "All" gives True, "BlackOnly" gives the value of
                ' BulkFunctionConvertBluckOnlyIsTrue, and anything else, including an empty
                ' string, gives False.
                With source.FunctionLimit

                    If .EnablePrint2 = "BlackOnly" Then
                        ' oAppOption is read only when a field equals "BlackOnly", so it is
                        ' dereferenced only for such values.
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                    ElseIf .EnablePrint2 = "All" Then
                        dest.FunctionLimit.IsEnablePrint = True
                    Else
                        dest.FunctionLimit.IsEnablePrint = False
                    End If

                    If .EnablePrintSend2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If
                    ElseIf .EnablePrintSend2 = "All" Then
                        dest.FunctionLimit.IsEnablePrintSend = True
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = False
                    End If

                    If .EnableCopy2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If
                    ElseIf .EnableCopy2 = "All" Then
                        dest.FunctionLimit.IsEnableCopy = True
                    Else
                        dest.FunctionLimit.IsEnableCopy = False
                    End If

                    If .EnableScan2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If
                    ElseIf .EnableScan2 = "All" Then
                        dest.FunctionLimit.IsEnableScan = True
                    Else
                        dest.FunctionLimit.IsEnableScan = False
                    End If

                    If .EnableFaxSend2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If
                    ElseIf .EnableFaxSend2 = "All" Then
                        dest.FunctionLimit.IsEnableFaxSend = True
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = False
                    End If

                    ' These three flags are forced to True after the per-field copies above, which
                    ' overrides the source's ColorSend.IsSend, ColorPrint.IsPrint and
                    ' BwPrint.IsPrint.
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

                End With

            End With

            ' ボックス設定
            With .BoxNumberLimit
                ' Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied unchanged
                ' and side by side.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    '''     ユーザー別タイプ毎カウンター(用紙サイズ無し)変換関数
    ''' </summary>
    ''' <param name="source">ユーザー別タイプ毎カウンター(用紙サイズ無し)(元)</param>
    ''' <param name="dest">ユーザー別タイプ毎カウンター(用紙サイズ無し)(先)</param>
    ''' <returns>ユーザー別タイプ毎カウンター(用紙サイズ無し)(先)</returns>
    Public Shared Function ConvertTypeCounter(source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

        ' Copies the counter type and count verbatim. A new counter is made only when dest is
        ' Nothing, which is how ConvertItem always calls this function.
        If dest Is Nothing Then dest = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounter()
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    '''     ユーザー別タイプ毎カウンター(用紙サイズあり)変換関数
    ''' </summary>
    ''' <param name="source">ユーザー別タイプ毎カウンター(用紙サイズあり)(元)</param>
    ''' <param name="dest">ユーザー別タイプ毎カウンター(用紙サイズあり)(先)</param>
    ''' <returns>ユーザー別タイプ毎カウンター(用紙サイズあり)(先)</returns>
    Public Shared Function ConvertSizeCounter(source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

        ' Copies the size code and count verbatim. As with ConvertTypeCounter, ConvertItem always
        ' passes Nothing, so a new object is returned each time.
        If dest Is Nothing Then dest = New DataObjectV41.Device.UserAuth.Parameter.CSizeCounter()
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

#End Region

End Class
End Namespace
