' Converts user-authentication records from the V72 data objects to the V62 ones. CreateCollection
' builds a fresh V62 collection by running every V72 entry through ConvertItem. MoveCollection
' instead writes converted entries over existing V62 entries whose edit flag marks them as
' modified or deleted. ConvertItem is the hub: it calls ConvertAuthUserSetting for the user
' settings and ConvertTypeCounter and ConvertSizeCounter for each counter entry, and it fills the
' card data, refer-licence settings, edit flag and counter-clear order itself. The application
' options are passed through to the function-limit conversion in CCommon, while the other
' converters copy fields one to one.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV62.Common
Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V72toV62.UserAuth
    ''' <summary>
    ''' V72 --> V62
    ''' </summary>
    Public Class CUser

#Region "Publicメソッド"
        ''' <summary>
        ''' V72の属性情報を設定したV62コレクションデータを生成する
        ''' </summary>
        ''' <param name="sourceList">V72情報コレクション</param>
        ''' <param name="oAppOption">アプリケーション オプション情報</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V72.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As V62.Device.UserAuth.CUserInfoCollection
            Dim objSourceObj As V72.Device.UserAuth.CUserInfo
            Dim objStore As New V62.Device.UserAuth.CUserInfoCollection
            ' コレクション分ループする
            For Each objSourceObj In sourceList
                ' Passing Nothing as dest makes ConvertItem build a new V62 entry for each source
                ' entry, so the output follows sourceList in order and count. A Nothing source
                ' entry yields Nothing, which is handed to Add as it is.
                objStore.Add(ConvertItem(objSourceObj, Nothing, oAppOption))
            Next objSourceObj
            ' 変換後コレクションを戻す
            Return objStore

        End Function

        ''' <summary>
        ''' コレクション内の変更情報をコレクションへ反映する
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <param name="oAppOption">アプリケーション オプション情報</param>
        ''' <returns>処理件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V72.Device.UserAuth.CUserInfoCollection, _
                                            ByRef destList As V62.Device.UserAuth.CUserInfoCollection, _
                                            ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' 変換元データ
            Dim objSourceObj As V72.Device.UserAuth.CUserInfo
            ' 更新対象インデックス
            Dim aryUpdateIndex() As Integer = Nothing
            ' 更新対象インデックス生成時の添字
            Dim intArrayIndexForUpdate As Integer = 0
            '　処理済みの要素数
            Dim intCnt As Integer = 0
            Dim i As Integer


            ' destList is only read, and its entries are changed in place; the variable itself is
            ' never reassigned here, so the caller's reference stays the same.
            With destList
                ' Nothing is updated and 0 is returned unless intStartIndex is less than Count,
                ' so a start index beyond the last entry leaves destList untouched.
                If intStartIndex < .Count Then
                    ' 更新対象インデックスを生成する
                    For i = intStartIndex To .Count - 1
                        Dim enumEditFLagBuff As V62.Device.Common.CEnumDefine.EEditFlag
                        enumEditFLagBuff = .Item(i).EditFlag
                        If enumEditFLagBuff = V62.Device.Common.CEnumDefine.EEditFlag.Modified OrElse enumEditFLagBuff = V62.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                            ' Each match grows the array by one with ReDim Preserve, so
                            ' aryUpdateIndex stays exactly intArrayIndexForUpdate long and in
                            ' ascending index order. For example, with intStartIndex 1 and the
                            ' flags Modified, Appended, Deleted, Modified at indices 1 to 4, the
                            ' array ends as {1, 3, 4} and the counter as 3.
                            ReDim Preserve aryUpdateIndex(intArrayIndexForUpdate)
                            aryUpdateIndex(intArrayIndexForUpdate) = i
                            intArrayIndexForUpdate = intArrayIndexForUpdate + 1
                        End If
                    Next

                    If intArrayIndexForUpdate > 0 Then
                        ' 更新項目が存在する場合(０以下の場合は新規データのみのため更新不要)
                        For Each objSourceObj In sourceList
                            ' Source entries with any other flag are skipped and do not use up a
                            ' destination slot. In the example above, the first three Appended,
                            ' Registered or Modified source entries fill indices 1, 3 and 4, in
                            ' that order.
                            Select Case objSourceObj.EditFlag
                                Case V72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     V72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     V72.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Pairing is by position only: the nth source entry flagged
                                    ' Create, UnChange or Modify overwrites the nth destination
                                    ' entry flagged Modify or Delete. Such source entries past the
                                    ' last flagged destination entry are left out.
                                    If intCnt >= intArrayIndexForUpdate Then Exit For
                                    ' The returned object is discarded, so the update relies on
                                    ' ConvertItem writing into the destination entry it is given.
                                    ' That includes its EditFlag, which becomes the source flag
                                    ' mapped through CCommon.GetEditFlag.
                                    ConvertItem(objSourceObj, .Item(aryUpdateIndex(intCnt)), oAppOption)
                                    intCnt += 1
                            End Select
                        Next
                    End If
                End If
            End With


            ' The result is the number of destination entries overwritten: from 0 up to the number
            ' of Modified or Deleted entries found from intStartIndex on.
            Return intCnt
        End Function

        ''' <summary>
        ''' V72からV62へ変換を行う
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ(変換後)</param>
        ''' <param name="oAppOption">アプリケーション オプション情報</param>
        ''' <returns>変換後データ返却</returns>
        Public Shared Function ConvertItem(ByVal source As V72.Device.UserAuth.CUserInfo, ByVal dest As V62.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As V62.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing at once and leaves any given dest unchanged.
            If (source Is Nothing) Then
                Return Nothing
            End If

            '変換先が未生成のとき、新規生成を行う
            If (dest Is Nothing) Then
                dest = New V62.Device.UserAuth.CUserInfo()
            End If

            With dest
                ' AuthUserSetting is replaced by a newly built object on every call instead of
                ' being updated in place. Anything set on it later in this method, such as the
                ' card data and the refer-licence values, must therefore come after this line.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If (source.UserAuthData Is Nothing = False) Then
                    With .UserAuthData
                        ' Card data is copied only when the V72 device auth method equals
                        ' "CardAuth". For any other method, dest.UserAuthData keeps whatever it
                        ' already held.
                        If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData

                            .CardType = source.UserAuthData.CardType
                            ' dest is named outright because the inner With points at
                            ' UserAuthData; the card data goes into the settings object built
                            ' above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' ユーザカウンターの設定
                If (source.AuthCounter Is Nothing = False) Then

                    ' When the source counter is Nothing, dest.AuthCounter is left as it was;
                    ' otherwise a fresh counter object replaces it, so converted counts never pile
                    ' onto older ones.
                    .AuthCounter = New V62.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intLoopCnt As Integer = 0

                        ' トータルカウンタリスト
                        .TotalCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Each list is rebuilt entry by entry in source order. For an empty source
                        ' list the upper bound is -1, the loop body never runs, and the V62 list
                        ' stays empty.
                        For intLoopCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoopCnt), Nothing))
                        Next

                        ' コピーカウンタリスト
                        .CopyCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intLoopCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoopCnt), Nothing))
                        Next

                        ' プリントカウンタリスト
                        .PrintCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intLoopCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoopCnt), Nothing))
                        Next

                        ' ＦＡＸ送信カウンタリスト
                        .ScanFaxCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intLoopCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoopCnt), Nothing))
                        Next

                        ' 紙サイズ毎カウンタ
                        .TotalSizeCounterList = New V62.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For intLoopCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoopCnt), Nothing))
                        Next

                    End With
                End If

                ' 参照ライセンス設定情報
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the refer level settings come from the source; the refer group list
                    ' below is built without reading the source.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim colReferLicGrp As V62.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    Dim intCnt As Integer = 1
                    ' The loop runs for intCnt 1 through 20 and stops once intCnt reaches 21,
                    ' adding twenty groups numbered "1" to "20" to the group list of the
                    ' AuthUserSetting built above.
                    Do
                        colReferLicGrp = New V62.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        colReferLicGrp.ReferGroupNo = intCnt.ToString()
                        .ReferGroupList.Add(colReferLicGrp)
                        intCnt = intCnt + 1
                    Loop Until intCnt > 20
                End With
                ' GetEditFlag maps the V72 flag to its V62 counterpart, and this is how
                ' MoveCollection carries the source state into the entries it overwrites.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                ' カウンタクリア指示の設定
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' V72からV62へ変換を行う
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ(変換後)</param>
        ''' <param name="oAppOption">アプリケーション オプション情報</param>
        ''' <returns>変換後データ返却</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V72.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V62.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As V62.Device.UserAuth.Parameter.CAuthUserSetting
            '変換先が未生成のとき、新規生成を行う
            If (dest Is Nothing) Then
                ' Because dest is ByRef, a caller passing a Nothing variable gets the new instance
                ' back in that variable as well as in the return value.
                dest = New V62.Device.UserAuth.Parameter.CAuthUserSetting()
            End If

            With dest
                ' Scalar fields are copied as they are; among the function limits, only the three
                ' print-related ones below are transformed.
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
                ' The nested groups, such as TotalPrint and BwPrint, are written into the objects
                ' dest already holds rather than replaced.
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
                    ' The copy, print and print-send limits go through
                    ' ConvertFunctionLimitV72toV62forPrint, the only place where the application
                    ' options are used. The scan and fax-send limits are copied unchanged.
                    .EnableCopy2 = CCommon.ConvertFunctionLimitV72toV62forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = CCommon.ConvertFunctionLimitV72toV62forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = CCommon.ConvertFunctionLimitV72toV62forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are carried over.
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
        ''' V72からV62へ変換を行う
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ(変換後)</param>
        ''' <returns>変換後データ返却</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As V72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V62.Device.UserAuth.Parameter.CTypeCounter) As V62.Device.UserAuth.Parameter.CTypeCounter
            '変換先が未生成のとき、新規生成を行う
            If (dest Is Nothing) Then
                ' As in the other converters, a Nothing dest gets a new instance, which also
                ' reaches the caller's variable through ByRef.
                dest = New V62.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                ' Only CounterType and Count are copied, so the V62 counter carries the same type
                ' and value as the V72 one.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' V72からV62へ変換を行う
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ(変換後)</param>
        ''' <returns>変換後データ返却</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As V72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V62.Device.UserAuth.Parameter.CSizeCounter) As V62.Device.UserAuth.Parameter.CSizeCounter
            '変換先が未生成のとき、新規生成を行う
            If (dest Is Nothing) Then
                ' A Nothing dest is replaced by a new instance here, the same way as in
                ' ConvertTypeCounter.
                dest = New V62.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                ' Only SizeCode and Count are copied, so each paper-size counter keeps its code
                ' and value.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
#End Region

    End Class
End Namespace
