' Converts V66 user-authentication records into V61 records, either by building a new V61
' collection or by writing converted entries into slots of an existing one. CreateCollection and
' MoveCollection both hand each record to ConvertItem. ConvertItem calls ConvertAuthUserSetting
' for the settings block, and ConvertTypeCounter and ConvertSizeCounter for each counter entry.
' The helpers create their destination when handed Nothing, so CreateCollection always gets fresh
' objects, while MoveCollection updates existing destination entries in place. The AppOption
' object is only passed down to the common print function-limit conversion, and no member keeps
' state between calls.
Option Strict On

Imports KMServPlug = DRADEVIO.bt.psa.v2.Plugin
Imports KMDataV66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports KMDataV61 = DRADEVIO.bt.psa.v4.DataObjectV61
Imports KMDataConvV61 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV61



Namespace V66toV61.UserAuth
    ''' <summary>
    ''' Every member is Shared, and each call works only on the objects passed in.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' UserInfoCollection生成処理
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>生成した変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As KMDataV66.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As KMServPlug.InterfaceDefine.AppOption.CAppOption) As KMDataV61.Device.UserAuth.CUserInfoCollection

            ' The result keeps the source order, with one V61 entry per V66 entry; an empty source
            ' gives an empty collection.
            Dim destList As New KMDataV61.Device.UserAuth.CUserInfoCollection

            For Each sources As KMDataV66.Device.UserAuth.CUserInfo In sourceList
                ' ConvertItem is given Nothing as its destination, so it builds a new V61 record;
                ' a Nothing item in the source comes back as Nothing and is added as such.
                destList.Add(ConvertItem(sources, Nothing, oAppOption))
            Next
            Return destList

        End Function


        ''' <summary>
        ''' UserInfoCollection変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <param name="destList">変換先データ</param>
        ''' <returns>変換したデータ数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As KMDataV66.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As KMDataV61.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As KMServPlug.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim i As Integer
            Dim cntDest As Integer

            ' adds grows one slot at a time and holds the destination indexes that may be
            ' overwritten; it stays Nothing when no slot qualifies.
            Dim adds() As Integer = Nothing
            cntDest = 0
            Dim cnt As Integer = 0

            ' A start index past the last entry, or an empty destination, skips all work and
            ' returns 0.
            If intStartIndex <= destList.Count - 1 Then
                'EditFlagがNormal,Modifyのものを転送
                For i = intStartIndex To destList.Count - 1
                    ' Only entries flagged Registered or Modified at or after intStartIndex count
                    ' as slots; any other flag hits Continue For, so that entry is neither
                    ' recorded nor overwritten.
                    Select Case destList(i).EditFlag
                        Case KMDataV61.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             KMDataV61.Device.Common.CEnumDefine.EEditFlag.Modified
                            '削除と追加の配列を取得
                        Case Else
                            Continue For
                    End Select
                    ' ReDim Preserve keeps the indexes already found while appending the current
                    ' one, so adds lists the qualifying slots in ascending order.
                    ReDim Preserve adds(cntDest)
                    adds(cntDest) = i
                    cntDest += 1
                Next

                If cntDest > 0 Then
                    ' Sources are paired with slots by position: the nth source flagged Del,
                    ' Insert or Modify overwrites the entry at adds(n). Once every slot is
                    ' filled, the remaining items are not moved.
                    For Each source As KMDataV66.Device.UserAuth.CUserInfo In sourceList
                        ' Worked case: destList has 5 entries, the start index is 1, and indexes 1
                        ' to 4 are flagged Registered, other, Modified, Registered, so adds is {1,
                        ' 3, 4}. If the sources are flagged Appended, other, Modified, Deleted,
                        ' Appended, the first three matching ones fill indexes 1, 3 and 4, and the
                        ' function returns 3.
                        Select Case source.EditFlag
                            Case KMDataV66.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 KMDataV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 KMDataV66.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The check runs before conversion so that adds(cnt) is never read
                                ' past its last filled index.
                                If cnt >= cntDest Then Exit For
                                ' The existing V61 object is updated in place, so the return value
                                ' of ConvertItem is not needed here.
                                ConvertItem(source, destList(adds(cnt)), oAppOption)
                                cnt += 1
                        End Select
                    Next
                End If
            End If
            ' The result is the number of destination entries overwritten, which never exceeds the
            ' number of qualifying slots or the number of matching sources.
            Return cnt
        End Function



        ''' <summary>
        ''' UserInfo変換処理
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換されたデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As KMDataV66.Device.UserAuth.CUserInfo, _
                                           ByVal dest As KMDataV61.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As KMServPlug.InterfaceDefine.AppOption.CAppOption) As KMDataV61.Device.UserAuth.CUserInfo

            'FeliCa対応
            Dim i As Integer

            ' Returning Nothing here lets callers pass a missing record without a special case,
            ' and dest is then left untouched.
            If source Is Nothing Then Return Nothing

            ' dest is ByVal, so a record created here reaches the caller only through the return
            ' value.
            If dest Is Nothing Then dest = New KMDataV61.Device.UserAuth.CUserInfo

            With dest

                ' AuthUserSetting is always replaced by a freshly built object, because
                ' ConvertAuthUserSetting gets Nothing as its destination. Any settings held by a
                ' reused dest are discarded, and every later write to .AuthUserSetting lands on
                ' this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                'NO levelはＶ６００にない
                'Password -> Commonに移しました
                'TrackID -> Commonに移しました
                'OverWrite -> Commonに移しました
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Card data is copied only when the method string equals "CardAuth"; for
                        ' any other method the destination UserAuthData keeps whatever values it
                        ' already had.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This line must stay after the AuthUserSetting assignment above, or
                            ' the copied card data would be lost when that object is replaced.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If


                ' When the source has no counters, a reused dest keeps its old AuthCounter rather
                ' than having it cleared.
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object and new lists are created each time, so counters from a
                    ' reused dest are never merged with the source ones; each source list must be
                    ' non-Nothing, because its Count is read.
                    .AuthCounter = New KMDataV61.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        '-- TotalCounterList変換
                        '----------------------------------------------------------------------------
                        .TotalCounterList = New KMDataV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Entries are converted index by index in source order, and the same
                            ' pattern repeats for the copy, print and scan/fax lists.
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        '-- CopyCounterList変換
                        '----------------------------------------------------------------------------
                        .CopyCounterList = New KMDataV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        '-- PrintCounterList変換
                        '----------------------------------------------------------------------------
                        .PrintCounterList = New KMDataV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        '-- ScanFaxCounterList変換
                        '----------------------------------------------------------------------------
                        .ScanFaxCounterList = New KMDataV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        '-- SizeCounter変換
                        '----------------------------------------------------------------------------
                        .TotalSizeCounterList = New KMDataV61.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, which carries a size
                            ' code and count rather than a counter type.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                'ReferLevel設定
                '----------------------------------------------------------------------------
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' These values are written onto the AuthUserSetting created above, so the
                    ' source refer level reaches the result only through these two lines and not
                    ' through ConvertAuthUserSetting.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '-- ReferGroupNo設定
                '----------------------------------------------------------------------------
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim refGrp As KMDataV61.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    Dim referIndex As Integer
                    ' The group list is filled from fixed numbers, not from the source: twenty
                    ' groups with ReferGroupNo set to the text "1" through "20" are appended to
                    ' the list of the new AuthUserSetting.
                    For referIndex = 1 To 20
                        refGrp = New KMDataV61.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        refGrp.ReferGroupNo = referIndex.ToString()
                        .ReferGroupList.Add(refGrp)
                    Next

                End With

                ' The V66 edit flag is mapped to the V61 enum by the common helper rather than
                ' cast, since the two enums are separate types.
                .EditFlag = KMDataConvV61.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function


        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">UserAuthSetting変換元データ</param>
        ''' <param name="dest">UserAuthSetting変換先データ</param>
        ''' <returns>変換されたデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As KMDataV66.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As KMDataV61.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As KMServPlug.InterfaceDefine.AppOption.CAppOption) As KMDataV61.Device.UserAuth.Parameter.CAuthUserSetting


            ' dest is ByRef, so a caller passing a variable gets the new object back in it as well
            ' as in the return value; source must not be Nothing, as every line below reads from
            ' it.
            If dest Is Nothing Then dest = New KMDataV61.Device.UserAuth.Parameter.CAuthUserSetting


            With dest

                ' AuthNo = AuthDataNo
                .AuthNo = source.AuthNo
                ' Scalar fields are copied one for one with no conversion, and the nested blocks
                ' below write into sub-objects the destination must already hold.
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

                ' Total Print Limit Setting
                '----------------------------------------------------------------------------------------
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '
                ' Monochrome Color
                '----------------------------------------------------------------------------------------
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                '
                ' Full Color
                '----------------------------------------------------------------------------------------
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                '
                ' Color Send
                '----------------------------------------------------------------------------------------
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                '
                ' Function Limit Settings
                '----------------------------------------------------------------------------------------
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

                    ' Only the copy, print and print-send limits go through the print conversion
                    ' with the application options; the scan and fax-send limits below are
                    ' assigned directly.
                    .EnableCopy2 = KMDataConvV61.Common.CCommon.ConvertFunctionLimitV66toV61forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = KMDataConvV61.Common.CCommon.ConvertFunctionLimitV66toV61forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = KMDataConvV61.Common.CCommon.ConvertFunctionLimitV66toV61forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                '
                ' BoxNumber Limit Setting
                '-----------------------------------------------------------------------------------------
                With .BoxNumberLimit
                    ' Both limit pairs are carried across unchanged: the IsLimitOn/Limit pair and
                    ' the LimitOn/LimitValue pair.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    'FeliCa対応
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' TypeCounter変換処理
        ''' </summary>
        ''' <param name="source">TypeCounter変換元データ</param>
        ''' <param name="dest">TypeCounter先データ</param>
        ''' <returns>変換されたデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As KMDataV66.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As KMDataV61.Device.UserAuth.Parameter.CTypeCounter) As KMDataV61.Device.UserAuth.Parameter.CTypeCounter


            ' ConvertItem always passes Nothing here, so each counter entry becomes a new object.
            If dest Is Nothing Then dest = New KMDataV61.Device.UserAuth.Parameter.CTypeCounter

            With dest
                ' Only the counter type and the count are carried across, and source must not be
                ' Nothing.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Size別のカウンタ変換処理
        ''' </summary>
        ''' <param name="source">Size別のカウンタ変換元データ</param>
        ''' <param name="dest">Size別のカウンタ変換先データ</param>
        ''' <returns>変換されたデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As KMDataV66.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As KMDataV61.Device.UserAuth.Parameter.CSizeCounter) As KMDataV61.Device.UserAuth.Parameter.CSizeCounter

            ' The same create-if-Nothing rule applies as in ConvertTypeCounter; ConvertItem always
            ' passes Nothing, so a new object is made for each size entry.
            If dest Is Nothing Then dest = New KMDataV61.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            ' The returned object is the same one left in the ByRef dest argument.
            Return dest

        End Function

    End Class
End Namespace
