' Converts user authentication records from the 4.0 data objects to the 4.1 ones, either into a
' new list or by overwriting reusable entries of an existing 4.1 list. Both list methods hand each
' record to ConvertItem. ConvertItem fills the user setting through ConvertAuthUserSetting and
' rebuilds every usage counter list through ConvertTypeCounter and ConvertSizeCounter. Each
' per-item helper creates its target when given Nothing, so a caller can either pass Nothing or
' pass an object to be filled in place.
Namespace V40toV41.UserAuth
''' <summary>
''' （変換リスト)UserAuthenticationオブジェクト型変換クラス
''' </summary>
''' <remarks>
''' UserAuthenticationオブジェクトの型変換を行います。
''' このクラスを直接呼ぶことはせず、Commonクラスを経由した変換処理を呼出します。
''' </remarks>
''' <history>2011/06/30 新規作成</history>
Public Class CUser

    ''' <summary>
    ''' 型変換対象リストから型変換先リストを返します。
    ''' </summary>
    ''' <param name="sourceList">型変換対象リスト</param>
    ''' <returns>型変換先リスト</returns>
    ''' <remarks></remarks>
    ''' <history>2011/06/30 新規作成</history>
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection) As v4.DataObjectV41.Device.UserAuth.CUserInfoCollection

        ' The result is always a new list. An empty source gives an empty list, and each source
        ' item yields one entry in the same order; that entry is Nothing when the source item is
        ' Nothing.
        Dim destList As New v4.DataObjectV41.Device.UserAuth.CUserInfoCollection


        For Each itm As v4.DataObjectV40.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem build a fresh 4.1 record for every source
            ' item.
            destList.Add(ConvertItem(itm, Nothing))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' 型変換対象リストの内容を、型変換先リストに上書きます。
    ''' </summary>
    ''' <param name="sourceList">型変換対象リスト</param>
    ''' <param name="destList">型変換先リスト</param>
    ''' <param name="intStartIndex">上書き開始インデックス</param>
    ''' <returns>次に使用可能なインデックス</returns>
    ''' <remarks>
    ''' 上書きをする際、以下の条件のとき上書きを実施します。
    ''' 型変換対象リストにてEditFlag.Updateのデータは、型変換先リストのインデックスに一致するEditFlag.Enableもしくは、 
    ''' EditFlag.Deleteのデータに対し、内容を上書きします。
    ''' </remarks>
    ''' <history>2011/06/30 新規作成</history>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' lngCnt walks destList and lngRegCnt counts the reusable entries. strOverwriteList holds
        ' the indices of those entries in ascending order. intCnt counts the source items actually
        ' written, and it is the value returned.
        Dim lngCnt, lngRegCnt As Integer

        Dim strOverwriteList() As Integer = Nothing
        lngRegCnt = 0
        Dim intCnt As Integer = 0
        With destList

            '' 上書きできる対象のContextのIndexを探す
            If intStartIndex <= .Count - 1 Then

                ' Only entries at or after intStartIndex whose flag is Registered or Deleted
                ' become overwrite slots. If intStartIndex is past the end of destList, nothing is
                ' scanned and 0 is returned.
                For lngCnt = intStartIndex To .Count - 1
                    Select Case .Item(lngCnt).EditFlag
                        Case v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted

                            ' The index array grows by one element per slot found, and Preserve
                            ' keeps the indices already stored.
                            ReDim Preserve strOverwriteList(lngRegCnt)
                            strOverwriteList(lngRegCnt) = lngCnt
                            lngRegCnt += 1

                        Case Else
                    End Select
                Next

                '' 上書き可能対象が存在した場合
                If lngRegCnt > 0 Then
                    '' 移行元の値を移行先に移す
                    For Each itm As v4.DataObjectV40.Device.UserAuth.CUserInfo In sourceList
                        ' Only source items flagged Registered, Appended or Modified are moved,
                        ' and other items use no slot. Example: slots [2, 5] and three eligible
                        ' items put the first item at index 2 and the second at index 5; the third
                        ' hits Exit For, so the method returns 2.
                        Select Case itm.EditFlag
                            Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                                If intCnt >= lngRegCnt Then Exit For
                                ' The existing destination object is filled in place, so the entry
                                ' keeps its position in destList. Its AuthUserSetting and
                                ' AuthCounter are still replaced by new objects whenever the
                                ' source has them.
                                ConvertItem(itm, .Item(strOverwriteList(intCnt)))
                                intCnt += 1
                        End Select
                    Next
                End If

            End If
            ' The result is the number of entries overwritten, not an index into destList. For
            ' example, a start index of 3 with two writes returns 2.
            Return intCnt
        End With

    End Function

    ''' <summary>
    ''' データ項目変換します。
    ''' </summary>
    ''' <param name="source">バージョン4.0のユーザー型のデータ</param>
    ''' <param name="dest">バージョン4.1のユーザー型のデータ</param>
    ''' <returns>バージョン4.1のユーザー型のデータ</returns>
    ''' <remarks></remarks>
    ''' <history>2011/06/27 新規作成</history>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV40.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV41.Device.UserAuth.CUserInfo) As v4.DataObjectV41.Device.UserAuth.CUserInfo

        ' A Nothing source returns Nothing and leaves any dest that was passed in untouched.
        If (source Is Nothing) Then
            Return Nothing
        End If

        ' CreateCollection always passes Nothing here, while MoveCollection passes an existing
        ' list entry.
        If (dest Is Nothing) Then
            dest = New v4.DataObjectV41.Device.UserAuth.CUserInfo
        End If

        With dest
            ''Userの認証設定情報
            If (Not source.AuthUserSetting Is Nothing) Then
                ' A freshly built setting replaces the one on dest, so no setting values from an
                ' overwritten entry survive.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
            End If

            ''カード認証した時に登録する認証データ
            If (Not source.UserAuthData Is Nothing) Then
                ' UserAuthData is not created here, so these fields are written into the object
                ' that dest already holds.
                With .UserAuthData
                    ' 生体認証は実装しない
                    If (source.UserAuthData.DeviceAuthMethod <> "BiometricAuth") Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' This line reads source.AuthUserSetting and writes dest.AuthUserSetting,
                        ' so it relies on the earlier step having assigned a setting from a
                        ' non-Nothing source setting.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If


            ''Userの利用量
            If (Not source.AuthCounter Is Nothing) Then
                ' A new counter object is always created, so an overwritten entry loses its old
                ' counts. Each of the five lists below is rebuilt from empty in source order.
                .AuthCounter = New v4.DataObjectV41.Device.UserAuth.Parameter.CAuthCounter

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    Dim ilngCnt As Integer = 0
                    .TotalCounterList = New v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' A source list with Count 0 makes the loop run zero times and leaves the new
                    ' list empty.
                    For ilngCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(ilngCnt), Nothing))
                    Next

                    .CopyCounterList = New v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                    For ilngCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(ilngCnt), Nothing))
                    Next

                    .PrintCounterList = New v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                    For ilngCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(ilngCnt), Nothing))
                    Next

                    .ScanFaxCounterList = New v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                    For ilngCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(ilngCnt), Nothing))
                    Next

                    .TotalSizeCounterList = New v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounterCollection
                    For ilngCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(ilngCnt), Nothing))
                    Next
                End With
            End If

            ''Userの同時に利用できるライセンスグループ */
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Unlike the guarded block above, these reads of source.AuthUserSetting and
                ' dest.AuthUserSetting have no Nothing check.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            Dim ilngCntRefer As Integer
            Dim objRfrLicenseGrp As v4.DataObjectV41.Device.UserAuth.Parameter.CUserReferLicenceGroup
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' The loop appends twenty groups with ReferGroupNo "1" through "20" as strings and
                ' takes no values from the source. The groups are added to whatever ReferGroupList
                ' the setting already holds.
                For ilngCntRefer = 1 To 20 Step 1
                    objRfrLicenseGrp = New v4.DataObjectV41.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    objRfrLicenseGrp.ReferGroupNo = ilngCntRefer.ToString()
                    .ReferGroupList.Add(objRfrLicenseGrp)
                Next
            End With

            ''編集フラグ
            .EditFlag = DataConvertV41.UnityToUnity.V40toV41.Common.CCommon.GetEditFlag(source.EditFlag)

            ''内部フラグ
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        ' When a dest was passed in, the same object is returned after being filled.
        Return dest
    End Function

    ''' <summary>
    ''' dest is ByRef, so when it is Nothing the new setting object is also assigned back to the
    ''' caller's variable. Nested parts such as FunctionLimit, TotalPrint and BoxNumberLimit are
    ''' written in place, so they are expected to exist on dest already.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting) As v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting
        If (dest Is Nothing) Then
            dest = New v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting
        End If

        With dest
            ' Each scalar field is copied unchanged, the password values included.
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            .TrackName = source.TrackName
            ' 集約機能有り版から無し版にコンバートする時に有り対応の設定画面で設定したIconIDを保持つ
            .IconID = source.IconID

            ' Only these eight function flags are transferred; any other flags on the 4.1 object
            ' keep their existing values.
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput

                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
            End With

            ''合計プリント */
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ''白黒プリント */
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit

            End With

            ''フルカラープリント */
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            ''カラー送信 */
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            ''ボックス作成数上限 */
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, each
                ' one unchanged.
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With


        End With

        Return dest
    End Function

    ''' <summary>
    ''' The method copies the counter type and count into dest, creating dest and handing it back
    ''' through the ByRef parameter when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
        If (dest Is Nothing) Then
            dest = New v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count

        End With
        Return dest
    End Function

    ''' <summary>
    ''' The method copies the size code and count the same way, creating dest when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
        If (dest Is Nothing) Then
            dest = New v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
End Class
End Namespace
