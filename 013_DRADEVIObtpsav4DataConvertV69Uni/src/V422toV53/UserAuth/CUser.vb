' Converts user-authentication records from the V422 data objects into the V53 data objects.
' CreateCollection builds a new V53 list with one converted item per source item. MoveCollection
' instead writes converted source items into existing destination entries whose edit flag is
' Registered or Deleted. Both route each record through ConvertItem, which rebuilds the auth-user
' settings through ConvertAuthUserSetting, copies card-auth data and the counter lists through
' ConvertTypeCounter and ConvertSizeCounter, and fills the refer-licence settings. The CAppOption
' argument is read only in ConvertAuthUserSetting, where it decides how boolean function
' permissions become the string permission fields.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V422toV53.UserAuth
    ''' <summary>
    ''' The class holds no fields and every method is Shared, so calls share no state and need no
    ''' particular order.
    ''' </summary>
    Public Class CUser

#Region "[public Method]"

        '--------------------------------------------------------------------------
        ' 関 数 名 : Public Shared Function CreateCollection() As CUserInfoCollection
        ' 機能説明　: CUserInfoCollectionの生成
        ' 引　　数  : sourceList          : (I)変換対象リスト 
        ' 　        : oAppOption          : (I)アプリケーションオプション 
        ' 戻 り 値  : CUserInfoCollection : データ変換後リスト 
        ' 備　　考　: 
        ' 　　　　　　
        ' 　　　　　　
        '--------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV422.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) _
                                                As DataObjectV53.Device.UserAuth.CUserInfoCollection

            ' A sourceList with no items yields an empty list, but the list itself must not be
            ' Nothing, because For Each reads it directly.
            Dim retList As New DataObjectV53.Device.UserAuth.CUserInfoCollection

            Dim sourceIF As DataObjectV422.Device.UserAuth.CUserInfo

            ' 変換元が存在する間繰り返し 
            For Each sourceIF In sourceList
                ' Passing Nothing as dest makes ConvertItem create a fresh V53 item for each
                ' source item. A source item that is Nothing makes ConvertItem return Nothing, and
                ' that Nothing is passed to Add as it stands.
                retList.Add(ConvertItem(sourceIF, Nothing, oAppOption))
            Next sourceIF

            Return retList

        End Function

        '--------------------------------------------------------------------------
        ' 関 数 名 : Public Shared Function MoveCollection() As  Integer
        ' 機能説明　: CUserInfoCollectionの再生成
        ' 引　　数  : sourceList    : (I)変換対象リスト 
        ' 　        : destList      : (O)変換後リスト 
        ' 　        : intStartIndex : (I)開始位置 
        ' 　        : oAppOption    : (I)アプリケーションオプション 
        ' 戻 り 値  : Integer     : データ変換数 
        ' 備　　考　: 
        ' 　　　　　　
        ' 　　　　　　
        '--------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV422.Device.UserAuth.CUserInfoCollection, _
                                       ByRef destList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                       ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) As Integer

            ' s walks the destination indexes from intStartIndex upward, and entries before
            ' intStartIndex are never considered.
            Dim s As Integer                                                            ' スタートインデックス
            Dim intCount As Integer = 0                                                 ' カウンタ
            ' Holds the destination indexes that may be overwritten, in ascending order, and grows
            ' one slot at a time. It stays Nothing when no slot qualifies, which the intCount
            ' check below guards.
            Dim intArray() As Integer = Nothing                                         ' 配列カウンタ
            ' j indexes intArray, and once the loop ends it is also the number of destination
            ' entries written, which is returned.
            Dim j As Integer = 0                                                        ' 変換数カウンタ

            Dim sourceIF As DataObjectV422.Device.UserAuth.CUserInfo
            ' Nothing is converted, and 0 is returned, unless intStartIndex is at or below the
            ' last index of destList.
            Dim destIF As DataObjectV53.Device.UserAuth.CUserInfoCollection = destList

            '開始位置が最後以前の時、変換
            If intStartIndex <= destIF.Count - 1 Then
                ' The scan runs to the last destination index, so every qualifying slot from the
                ' start index on is collected before any source record is read.
                For s = intStartIndex To destIF.Count - 1
                    ' Only Registered or Deleted destination entries become slots. Example:
                    ' destination flags at indexes 0 to 4 are Registered, Deleted, other,
                    ' Registered, other, and intStartIndex is 1. Indexes 1 and 3 are collected,
                    ' giving intArray = {1, 3} and intCount = 2.
                    Select Case destIF(s).EditFlag
                        Case EEditFlag.Registered, EEditFlag.Deleted
                            ReDim Preserve intArray(intCount)
                            intArray(intCount) = s
                            intCount += 1
                    End Select
                Next s

                ' データがある時はコピー 
                If intCount > 0 Then
                    ' 変換元が存在する間繰り返し 
                    For Each sourceIF In sourceList
                        ' Source records flagged Delete are skipped and take no slot. Each Regist,
                        ' None or Change record takes the next slot. Such records beyond the
                        ' last slot are not written.
                        Select Case sourceIF.EditFlag
                            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected slot is filled. Continuing the
                                ' example, with three qualifying source records, the first goes to
                                ' index 1, the second to index 3, and the third exits the loop, so
                                ' 2 is returned.
                                If j >= intCount Then Exit For
                                ' ConvertItem writes into the existing destination object, so the
                                ' list entry is updated in place and the returned reference can be
                                ' ignored. ConvertItem still replaces that entry's AuthUserSetting
                                ' with a new object.
                                ConvertItem(sourceIF, destIF(intArray(j)), oAppOption)
                                j += 1
                        End Select
                    Next sourceIF
                End If
            End If

            ' Clears only the local alias. destList is never reassigned, so the caller keeps the
            ' same collection, now holding the updated entries.
            destIF = Nothing

            ' Returns 0 when intStartIndex is past the last destination index, when no slot is
            ' Registered or Deleted, or when no source record matches.
            Return j
        End Function

        '--------------------------------------------------------------------------
        ' 関 数 名 : Public Shared Function ConvertItem() As CUserInfo
        ' 機能説明　: CUserInfoの変換 
        ' 　　　　　　Dim c1 As CUserInfo = CUser.ConvertItem(c2, Nothing, oAppOption)
        ' 引　　数  : source     : (I)変換元 
        ' 　　　　  : dest       : (I)変換先 
        ' 　　　　  : oAppOption : (I)アプリケーションオプション 
        ' 戻 り 値  : CUserInfo : (O)変換後 
        ' 備　　考　: 
        ' 　　　　　　
        ' 　　　　　　
        '--------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CUserInfo, _
                                            ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo, _
                                            ByVal oAppOption As CAppOption) As DataObjectV53.Device.UserAuth.CUserInfo

            Dim counterNo As Integer                                                ' カウンタ
            ' Runs 1 to 20 to number the refer groups created below.
            Dim tCounterNo As Integer                                               ' 参照グループ番号カウンタ
            Dim destUserReferLicenceGroup As DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
            Dim destIF As DataObjectV53.Device.UserAuth.CUserInfo
            Dim authUserSetting As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            Dim userAuthData As DataObjectV53.Device.UserAuth.Parameter.CUserAuthData 'ユーザー認証データー
            Dim authCounter As DataObjectV53.Device.UserAuth.Parameter.CAuthCounter
            Dim typeCounter As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Dim intIndexTotalCount As Integer
            Dim intIndexCopyCount As Integer
            Dim intIndexPrintCount As Integer
            Dim intIndexScanCount As Integer
            Dim sizeCounter As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Dim intIndexTotalSizeCount As Integer
            Dim referLevelSetting As DataObjectV53.Device.UserAuth.Parameter.CUserReferLevelSetting
            Dim referGroupSetting As DataObjectV53.Device.UserAuth.Parameter.CUserReferGroupSetting

            'Sourceが指定されていない場合はNothingを返却
            If source Is Nothing Then Return Nothing

            'Destが指定されていない場合は生成
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CUserInfo
            ' destIF is a working alias for dest, and dest itself is what gets returned.
            destIF = dest

            ' Nothing is always passed here, so each call installs a new AuthUserSetting and
            ' discards any settings already on a reused dest. The refer-licence steps below read
            ' from this new object. source.AuthUserSetting must exist, because
            ' ConvertAuthUserSetting reads it without a check.
            destIF.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            ' ユーザー認証データーの設定があれば変換
            If (Not source.UserAuthData Is Nothing) Then

                ' No UserAuthData object is created here, so the card fields below are written
                ' into whatever object the destination already holds.
                userAuthData = destIF.UserAuthData


                'ユーザーデータの変換 
                If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                    userAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                    userAuthData.AuthNo = source.UserAuthData.AuthNo
                    userAuthData.AuthDataSize = source.UserAuthData.AuthDataSize
                    userAuthData.AuthData = source.UserAuthData.AuthData
                    userAuthData.CardType = source.UserAuthData.CardType

                    ' The card data is taken from source.AuthUserSetting, not from UserAuthData.
                    ' It is assigned after the AuthUserSetting rebuild above, so that rebuild does
                    ' not overwrite it.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData 'カードリーダ認証用のカード認証データ

                End If

                userAuthData = Nothing
            End If

            ' カウンターの設定があれば変換 
            If (Not source.AuthCounter Is Nothing) Then
                ' A new counter object replaces any existing one. When the source has no counters,
                ' the destination keeps whatever counters it already had.
                destIF.AuthCounter = New DataObjectV53.Device.UserAuth.Parameter.CAuthCounter

                authCounter = destIF.AuthCounter
                authCounter.AuthNo = source.AuthCounter.AuthNo
                authCounter.UserType = source.AuthCounter.UserType

                counterNo = 0

                ' Each of the five counter lists is rebuilt empty and then filled in source order,
                ' one converted item per source entry. Every source list must exist, because its
                ' Count is read directly.
                authCounter.TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                For counterNo = 0 To source.AuthCounter.TotalCounterList.Count - 1
                    authCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(counterNo), Nothing))
                Next counterNo

                authCounter.CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                For counterNo = 0 To source.AuthCounter.CopyCounterList.Count - 1
                    authCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(counterNo), Nothing))
                Next counterNo

                authCounter.PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                For counterNo = 0 To source.AuthCounter.PrintCounterList.Count - 1
                    authCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(counterNo), Nothing))
                Next counterNo

                authCounter.ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                For counterNo = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                    authCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(counterNo), Nothing))
                Next counterNo

                authCounter.TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                For counterNo = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                    authCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(counterNo), Nothing))
                Next counterNo

                authCounter = Nothing
            End If

            'V63
            referLevelSetting = destIF.AuthUserSetting.ReferLicence.ReferLevelSetting
            ' The refer level settings are copied for every record, whatever the auth method, into
            ' the AuthUserSetting created by the conversion above.
            referLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
            referLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            referLevelSetting = Nothing

            referGroupSetting = destIF.AuthUserSetting.ReferLicence.ReferGroupSetting
            ' Appends 20 refer groups numbered "1" to "20" as strings, with only the group number
            ' set. No group data is read from the source.
            For tCounterNo = 1 To 20
                destUserReferLicenceGroup = New DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
                destUserReferLicenceGroup.ReferGroupNo = tCounterNo.ToString
                referGroupSetting.ReferGroupList.Add(destUserReferLicenceGroup)
            Next
            referGroupSetting = Nothing

            'データ操作種別 
            destIF.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            ' The counter-clear request is copied unchanged, beside the edit flag mapped just
            ' above.
            destIF.IsExecuteCounterClear = source.IsExecuteCounterClear
            destIF = Nothing

            '変換結果をReturn 
            Return dest
        End Function

        '--------------------------------------------------------------------------
        ' 関 数 名 : Public Shared Function ConvertAuthUserSetting() As CAuthUserSetting
        ' 機能説明　: CAuthUserSettingの変換 
        ' 　　　　　　param1 : source     : (I)変換元
        ' 　　　　　　param2 : dest       : (I)変換先
        ' 　　　　　　param3 : oAppOption : (I)アプリケーションオプション
        ' 戻 り 値  : CAuthUserSetting : (O)変換後
        ' 備　　考　: 
        ' 　　　　　　
        ' 　　　　　　
        '--------------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                       ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                       ByVal oAppOption As CAppOption) _
                                                               As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

            Dim authUserSetting As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            Dim functionLimit As DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit
            Dim totalPrint As DataObjectV53.Device.UserAuth.Parameter.CTotalPrint
            Dim bwPrint As DataObjectV53.Device.UserAuth.Parameter.CBwPrint
            Dim colorPrint As DataObjectV53.Device.UserAuth.Parameter.CColorPrint
            Dim colorSend As DataObjectV53.Device.UserAuth.Parameter.CUserColorSend
            Dim boxNumberLimit As DataObjectV53.Device.UserAuth.Parameter.CUserBoxLimit

            'Destが指定されていない場合は生成
            If dest Is Nothing Then
                '生成
                dest = New DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            ' dest is ByRef, so an object created above is also handed back through the argument.
            ' ConvertItem passes Nothing, so only the return value matters there.
            authUserSetting = dest

            ' Every field of the source object and its nested parameter objects is read without a
            ' null check, so source and each nested object must exist.
            authUserSetting.AuthNo = source.AuthNo                                                  ' 認証番号 
            authUserSetting.UserType = source.UserType                                              ' ユーザー種別 
            authUserSetting.Address = source.Address                                                ' アドレス 
            authUserSetting.UserName = source.UserName                                              ' ユーザー名 
            authUserSetting.OverWritePassword = source.OverWritePassword                            ' 上書きパスワード(セキュリティレベル5)
            authUserSetting.Password = source.Password                                              ' パスワード 
            authUserSetting.TargetTrackType = source.TargetTrackType                                ' 対象トラック種別 
            authUserSetting.TrackID = source.TrackID                                                ' トラックID 
            authUserSetting.TrackName = source.TrackName                                            ' トラック名(コピー認証) 
            authUserSetting.IconID = source.IconID                                                  ' アイコンID
            authUserSetting.AccountStop = source.AccountStop                                        ' アカウント停止の一時的解除
            ' SynchronizedTrack is derived from the copied track name rather than from a source
            ' field. A track name that is Nothing or "" gives "Off", and a name such as "T1" gives
            ' "On".
            If String.IsNullOrEmpty(authUserSetting.TrackName) Then
                authUserSetting.SynchronizedTrack = "Off"
            Else
                authUserSetting.SynchronizedTrack = "On"
            End If

#Region "[FunctionLimit]"
            'V53
            functionLimit = authUserSetting.FunctionLimit
            ' The boolean permissions are copied as they stand. The string versions for print,
            ' print-send, scan, copy and fax-send are derived from them below.
            functionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint
            functionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan
            functionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
            functionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy
            functionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
            functionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox
            functionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
            functionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
            functionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
            functionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
            functionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
            functionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
            ' Each derived field is "Off" when the boolean is False. When it is True, the field
            ' becomes "All" if BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise.
            ' For example, IsEnablePrint = True with the option False gives EnablePrint2 =
            ' "BlackOnly". The "Off" assigned first in the True branch is always overwritten.
            If source.FunctionLimit.IsEnablePrint = True Then
                functionLimit.EnablePrint2 = "Off"
                If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                    functionLimit.EnablePrint2 = "All"
                Else
                    functionLimit.EnablePrint2 = "BlackOnly"
                End If
            Else
                functionLimit.EnablePrint2 = "Off"
            End If

            If source.FunctionLimit.IsEnablePrintSend = True Then
                functionLimit.EnablePrintSend2 = "Off"
                If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                    functionLimit.EnablePrintSend2 = "All"
                Else
                    functionLimit.EnablePrintSend2 = "BlackOnly"
                End If
            Else
                functionLimit.EnablePrintSend2 = "Off"
            End If

            ' Scan follows the same mapping as print without the preliminary "Off", and its result
            ' is the same.
            If source.FunctionLimit.IsEnableScan = True Then
                If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                    functionLimit.EnableScan2 = "All"
                Else
                    functionLimit.EnableScan2 = "BlackOnly"
                End If
            Else
                functionLimit.EnableScan2 = "Off"
            End If

            If source.FunctionLimit.IsEnableCopy = True Then
                functionLimit.EnableCopy2 = "Off"
                If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                    functionLimit.EnableCopy2 = "All"
                Else
                    functionLimit.EnableCopy2 = "BlackOnly"
                End If
            Else
                functionLimit.EnableCopy2 = "Off"
            End If

            ' Fax send uses the same True-to-"All"-or-"BlackOnly" rule. Here the colour option
            ' decides the level even though fax is a send function.
            If source.FunctionLimit.IsEnableFaxSend = True Then
                If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                    functionLimit.EnableFaxSend2 = "All"
                Else
                    functionLimit.EnableFaxSend2 = "BlackOnly"
                End If
            Else
                functionLimit.EnableFaxSend2 = "Off"
            End If
            functionLimit = Nothing
#End Region

            ' The nested limit objects are taken from dest and written in place, so dest must
            ' already hold them. A dest created above relies on its constructor to supply them.
            totalPrint = authUserSetting.TotalPrint
            totalPrint.Limit = source.TotalPrint.Limit                                              ' 制限値
            totalPrint.IsLimitOn = source.TotalPrint.IsLimitOn                                      ' 制限ON/OFF (false=OFF, true=ON)
            totalPrint = Nothing

            bwPrint = authUserSetting.BwPrint
            bwPrint.IsLimitOn = source.BwPrint.IsLimitOn                                            ' 制限ON/OFF (false=OFF, true=ON)
            bwPrint.IsPrint = source.BwPrint.IsPrint                                                ' 許可/不許可 (false=不許可, true=許可)
            bwPrint.Limit = source.BwPrint.Limit                                                    ' 制限値
            bwPrint = Nothing

            colorPrint = authUserSetting.ColorPrint
            colorPrint.IsLimitOn = source.ColorPrint.IsLimitOn                                      ' 制限ON/OFF (false=OFF, true=ON)
            colorPrint.IsPrint = source.ColorPrint.IsPrint                                          ' 許可/不許可 (false=不許可, true=許可)
            colorPrint.Limit = source.ColorPrint.Limit                                              ' 制限値
            colorPrint = Nothing

            colorSend = authUserSetting.ColorSend
            colorSend.IsSend = source.ColorSend.IsSend                                              ' カラー送信ON/OFF (false=OFF, true=ON) 
            colorSend = Nothing

            ' Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied unchanged. No
            ' value is derived from the other pair.
            boxNumberLimit = authUserSetting.BoxNumberLimit
            boxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn                              ' IsLimitOn
            boxNumberLimit.Limit = source.BoxNumberLimit.Limit
            boxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn
            boxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue
            boxNumberLimit = Nothing

            authUserSetting = Nothing

            ' Returns the same object that the ByRef argument now refers to.
            Return dest
        End Function

        '--------------------------------------------------------------------------
        ' 関 数 名 : Public Shared Function ConvertTypeCounter() As CTypeCounter
        ' 機能説明　: CTypeCounterの変換
        ' 　　　　　　param1 : source : (I)変換元
        ' 　　　　　　param2 : dest   : (I)変換先
        ' 戻 り 値  : CTypeCounter : (O)変換後
        ' 備　　考　: 
        ' 　　　　　　
        ' 　　　　　　
        '--------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, _
                                                                    ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
                                                  ) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            ' Creates the counter only when none is given. Because dest is ByRef, a caller passing
            ' a variable receives the new object through it as well as through the return value.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest

                ' Type and count are copied unchanged. source is read without a check, so a
                ' Nothing entry in a source counter list would fail here.
                .CounterType = source.CounterType                                                   ' カウンタータイプ 
                .Count = source.Count                                                               ' カウント 

            End With

            Return dest
        End Function

        '--------------------------------------------------------------------------
        ' 関 数 名 : Public Shared Function ConvertSizeCounter() As CSizeCounter
        ' 機能説明　: CSizeCounterの変換
        ' 　　　　　　param1 : source : (I)変換元
        ' 　　　　　　param2 : dest   : (I)変換先
        ' 戻 り 値  : CSizeCounter : (O)変換後
        ' 備　　考　: 
        ' 　　　　　　
        ' 　　　　　　
        '--------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
                                                  ) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            ' Mirrors ConvertTypeCounter. A missing dest is created and handed back both through
            ' the ByRef argument and as the return value.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest

                ' The size code and count are copied unchanged. source must not be Nothing,
                ' because it is read directly.
                .SizeCode = source.SizeCode                                                         ' サイズコード 
                .Count = source.Count                                                               ' カウント 

            End With

            Return dest
        End Function

#End Region

    End Class

End Namespace
