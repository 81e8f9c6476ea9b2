' Converts user authentication records from the V41 data model into V74 objects. CreateCollection
' builds a new V74 collection from every source item, while MoveCollection writes source items
' into existing destination entries flagged Appended or Modified, pairing them by order rather
' than by any key. Both go through ConvertItem, which uses ConvertAuthUserSetting for the settings
' and ConvertTypeCounter and ConvertSizeCounter for the counters. The CAppOption is passed down
' only so ConvertAuthUserSetting can choose between "All" and "BlackOnly" for the extended
' function limits.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V41toV74.UserAuth
Public Class CUser

    ''' <summary>
    '''  CUserInfoCollectionオブジェクトを生成する
    ''' </summary>
    ''' <param name="sourceList">変換元オブジェクト</param>
    ''' <param name="oAppOption">App.config値</param>
    ''' <returns>CUserInfoCollectionオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, _
                                        oAppOption As CAppOption) As V74.CUserInfoCollection

        ' The result has one entry per source item, in the same order; a source item that is
        ' Nothing adds Nothing, because ConvertItem returns Nothing for it.
        Dim destList As New V74.CUserInfoCollection
        Dim oSourceUnitUserInfo As CUserInfo

        For Each oSourceUnitUserInfo In sourceList
            ' Passing Nothing as the destination makes ConvertItem create a new V74.CUserInfo for
            ' each item.
            destList.Add(ConvertItem(oSourceUnitUserInfo, Nothing, oAppOption))
        Next

        Return destList

    End Function

    ''' <summary>
    '''  CUserInfoCollectionオブジェクトを変換テーブルに沿ってマージする
    ''' </summary>
    ''' <param name="sourceList">変換元オブジェクト</param>
    ''' <param name="destList">マージ先オブジェクト</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>マージされたレコード数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, _
                                          ByRef destList As V74.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          oAppOption As CAppOption) As Integer

        ' intEtcIndex records the destination indexes of Appended or Modified entries and grows by
        ' one slot per match; it stays Nothing when nothing matches, which is why it is read only
        ' after the intEtcIndexCount > 0 check.
        Dim intEtcIndex() As Integer = Nothing
        Dim intEtcIndexCount As Integer = 0
        Dim intBuffCount As Integer = 0
        Dim intIndex As Integer

        Dim oDestItem As V74.CUserInfo
        Dim oSourceUnitUserInfo As CUserInfo

        With destList

            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= (.Count - 1) Then

                ' Only entries from intStartIndex to the end are candidates, so entries before
                ' intStartIndex are never overwritten.
                For intIndex = intStartIndex To .Count - 1

                    oDestItem = destList(intIndex)
                    Select Case oDestItem.EditFlag
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                            '追加、追加・更新の項目のインデクスを控えておく
                            ReDim Preserve intEtcIndex(intEtcIndexCount)
                            ' The ReDim above sizes the array to intEtcIndexCount + 1 elements, so
                            ' this is the new last slot.
                            intEtcIndex(intEtcIndexCount) = intIndex
                            intEtcIndexCount += 1
                    End Select

                Next intIndex

                If intEtcIndexCount > 0 Then

                    'ユーザ情報の項目を更新する
                    For Each oSourceUnitUserInfo In sourceList

                        ' Only V41 items flagged Registered, Deleted or Modified use up a slot;
                        ' others are skipped without advancing intBuffCount. Example: flagged
                        ' destination indexes 2 and 5 and source flags Registered, other,
                        ' Modified, Deleted give source 1 to dest(2) and source 3 to dest(5); the
                        ' loop exits at source 4 and the method returns 2.
                        Select Case oSourceUnitUserInfo.EditFlag

                            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                            DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' Once every flagged slot is filled, any remaining qualifying
                                ' source items are dropped.
                                If intBuffCount >= intEtcIndexCount Then Exit For
                                ' ConvertItem writes into the existing destination object, so its
                                ' return value is not needed here.
                                ConvertItem(oSourceUnitUserInfo, destList(intEtcIndex(intBuffCount)), oAppOption)
                                intBuffCount += 1

                        End Select

                    Next oSourceUnitUserInfo

                End If

            End If

        End With  'destList

        ' The count ranges from 0 to the number of flagged destination slots.
        Return intBuffCount

    End Function

    ''' <summary>
    '''  CUserInfoオブジェクトを変換する
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>ユーザー情報オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As CUserInfo, _
                                       ByVal dest As V74.CUserInfo, _
                                       oAppOption As CAppOption) As V74.CUserInfo

        ' A missing source leaves any given destination untouched.
        If source Is Nothing Then
            '変換元オブジェクトがない場合はNullを返す
            Return Nothing
        End If

        ' 戻り値用のオブジェクトを生成する
        If dest Is Nothing Then
            dest = New V74.CUserInfo
        End If


        ' AuthUserSetting is always replaced by a new object, because Nothing is passed as its
        ' destination, so settings already on a reused destination are discarded.
        With dest

            'ユーザー認証設定情報
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, _
                                                      Nothing, oAppOption)


            'ユーザー認証データ情報
            If source.UserAuthData IsNot Nothing Then

                ' UserAuthData is not created here; the object already held by dest is written to.
                With .UserAuthData

                    ' Only the exact string "CardAuth" triggers the copy; any other method leaves
                    ' UserAuthData and CardAuthData as they were.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' This writes into the AuthUserSetting produced above, so it must stay
                        ' after the ConvertAuthUserSetting call or the card data would be lost.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If


                End With

            End If


            'カウンタ情報
            If source.AuthCounter IsNot Nothing Then

                ' A new counter object replaces the old one, so the lists below are rebuilt rather
                ' than appended to; when the source has no counter, dest keeps its existing one.
                .AuthCounter = New V74.Parameter.CAuthCounter

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    ' This index is shared by the five loops; an empty source list gives a range
                    ' of 0 To -1, which runs no iterations.
                    Dim intIndex As Integer = 0

                    'total count
                    .TotalCounterList = New V74.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        ' Each counter is copied into a new V74 object with a Nothing destination,
                        ' so no source objects are shared with the result.
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                    Next

                    'copy count
                    .CopyCounterList = New V74.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                    Next

                    '★供給プリント・・・供給プリントはカウンタ対象外
                    'print count
                    .PrintCounterList = New V74.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
                    Next

                    'scanfax count
                    .ScanFaxCounterList = New V74.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                    Next


                    'total size count
                    .TotalSizeCounterList = New V74.Parameter.CSizeCounterCollection
                    For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                    Next

                End With

            End If

            'refer level
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' The refer level is copied here because ConvertAuthUserSetting does not touch
                ' ReferLicence.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim oReferLicenceGroup As V74.Parameter.CUserReferLicenceGroup
                ' Twenty groups numbered "1" to "20" are appended regardless of the source; the
                ' list is not cleared first, so they are added after any groups the new setting
                ' object already holds.
                For intIndex As Integer = 1 To 20
                    oReferLicenceGroup = New V74.Parameter.CUserReferLicenceGroup()
                    oReferLicenceGroup.ReferGroupNo = intIndex.ToString()
                    .ReferGroupList.Add(oReferLicenceGroup)
                Next
            End With

            '編集フラグ
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            '履歴初期化フラグ
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With  'dest

        ' dest is already a V74.CUserInfo, so this cast does not change the value.
        Return DirectCast(dest, V74.CUserInfo)

    End Function

    ''' <summary>
    '''  CAuthUserSettingオブジェクトを変換する
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>ユーザー認証設定オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting, _
                                                  ByRef dest As V74.Parameter.CAuthUserSetting, _
                                                  oAppOption As CAppOption) As V74.Parameter.CAuthUserSetting

        ' 戻り値用のオブジェクトを生成する
        If dest Is Nothing Then
            ' Because dest is ByRef, a caller passing a variable also receives the new object;
            ' ConvertItem passes Nothing, so only the return value matters there.
            dest = New V74.Parameter.CAuthUserSetting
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
            '普通の同期で Onをセット
            '空で"" Offをセット

            If Not String.IsNullOrEmpty(.TrackName) Then
                ' TrackName was just copied from the source, so a source track name that is
                ' Nothing or "" yields "Off".
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            'ご利用機能の制限
            With .FunctionLimit
                ' FunctionLimit is not created here; the object held by dest is filled in.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                ' Extend Function 
                If source.FunctionLimit.IsEnablePrint Then
                    ' Each enabled basic function maps to "All" when
                    ' BulkFunctionConvertTrueIsColor is set and to "BlackOnly" when it is not, and
                    ' a disabled one maps to "Off". Example: IsEnableCopy True with the option
                    ' False gives EnableCopy2 "BlackOnly". The same rule is repeated for five
                    ' functions; Box, USB, browser and the other flags have no extended value.
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If
                If source.FunctionLimit.IsEnablePrintSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If
                If source.FunctionLimit.IsEnableScan Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If
                If source.FunctionLimit.IsEnableCopy Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If
                If source.FunctionLimit.IsEnableFaxSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If

            End With

            ' The limit blocks below are copied field by field into sub-objects already held by
            ' dest; none are created here.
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
                .IsLimitOn = source.ColorPrint.IsLimitOn   '印刷制限
                .IsPrint = source.ColorPrint.IsPrint  '印刷
                .Limit = source.ColorPrint.Limit '枚数
            End With

            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as they
            ' stand.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With  'dest


        ' The same object is returned as the one left in the ByRef dest.
        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count into dest, creating it when Nothing; source is not checked
    ''' for Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, _
                                              ByRef dest As V74.Parameter.CTypeCounter) As V74.Parameter.CTypeCounter

        ' 戻り値用のオブジェクトを生成する
        If dest Is Nothing Then
            dest = New V74.Parameter.CTypeCounter
        End If


        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the size code and count into dest, creating it when Nothing, in the same way as
    ''' ConvertTypeCounter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, _
                                              ByRef dest As V74.Parameter.CSizeCounter) As V74.Parameter.CSizeCounter

        ' 戻り値用のオブジェクトを生成する
        If dest Is Nothing Then
            dest = New V74.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

End Class
End Namespace
