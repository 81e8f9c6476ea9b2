' Converts user authentication records from the V74 data objects (cDO) into the V70 data objects
' (nDO). CreateCollection builds a new V70 collection from a whole source list. MoveCollection
' instead overwrites existing destination entries whose edit flag is Added or Modified, starting
' at a given index. Both hand each user to ConvertItem. ConvertItem calls ConvertAuthUserSetting
' for the settings, and ConvertTypeCounter and ConvertSizeCounter for each counter list. Edit
' flags and the print-related function permissions are mapped through shared helpers in the common
' conversion class.
Imports cDO = DRADEVIO.bt.psa.v4.DataObjectV74
Imports nDO = DRADEVIO.bt.psa.v4.DataObjectV70
Imports nConvComm = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV70.Common.CCommon
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V74toV70.UserAuth
''' <summary>
''' Every member is Shared and the class keeps no fields, so each conversion depends only on its
''' arguments.
''' </summary>
Public Class CUser


    ''' <summary>
    ''' UserAuthInfoCollectionクラスのコレクションを作成する
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    Shared Function CreateCollection(ByVal sourceList As cDO.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As nDO.Device.UserAuth.CUserInfoCollection

        ' Each source item is converted into a freshly created object because ConvertItem receives
        ' Nothing as dest. Unlike MoveCollection, no edit-flag filtering happens here, and a
        ' Nothing source item adds a Nothing entry.
        Dim destList As New nDO.Device.UserAuth.CUserInfoCollection
        For Each source As cDO.Device.UserAuth.CUserInfo In sourceList

            destList.Add(ConvertItem(source, Nothing, oAppOption))

        Next

        Return destList
    End Function

    ''' <summary>
    ''' UserInfoCollectionオブジェクトの内容をUserInfoCollectionオブジェクトへコピー
    ''' </summary>
    ''' <param name="sourceList">コピー元UserInfoCollectionオブジェクト</param>
    ''' <param name="destList">コピー先UserInfoCollectionオブジェクト</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>コピー件数</returns>
    Shared Function MoveCollection(ByVal sourceList As cDO.Device.UserAuth.CUserInfoCollection, ByRef destList As nDO.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
        ' Holds the destination positions that may be overwritten, grown one slot at a time by
        ' ReDim Preserve. It stays Nothing when no entry qualifies, which is why the copy loop is
        ' guarded by destindexCount > 0.
        Dim destIndex() As Integer = Nothing
        Dim destindexCount As Integer = 0
        ' Serves both as the next slot to fill in destIndex and as the count returned to the
        ' caller.
        Dim sourceIndexCount As Integer = 0

        '更新データのIndex取得処理
        'コピー先UserAuthInfoCollectionオブジェクトの追加／編集データのIndexを格納
        If intStartIndex <= destList.Count - 1 Then
            For intLoop As Integer = intStartIndex To destList.Count - 1

                ' Example: with intStartIndex 1 and entries 1 to 3 flagged Modified, any other
                ' flag, and Added, destIndex becomes {1, 3} and destindexCount becomes 2.
                Select Case destList(intLoop).EditFlag
                    Case nDO.Device.Common.CEnumDefine.EEditFlag.Modified, nDO.Device.Common.CEnumDefine.EEditFlag.Added

                        ReDim Preserve destIndex(destindexCount)
                        destIndex(destindexCount) = intLoop
                        destindexCount += 1

                End Select

            Next


            'コピー元のUserAuthInfoCollectionオブジェクト分ループしてコピー先のUserAuthInfoCollectionオブジェクトへ内容を上書き
            If destindexCount > 0 Then
                ' Source entries flagged None, Added or Modified are written in order onto the
                ' collected positions. Entries with any other flag are skipped and use no slot.
                ' Qualifying items beyond the last slot are not converted.
                For Each source As cDO.Device.UserAuth.CUserInfo In sourceList

                    Select Case source.EditFlag
                        Case cDO.Device.Common.CEnumDefine.EEditFlag.Registered, cDO.Device.Common.CEnumDefine.EEditFlag.Added, cDO.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' The check comes before the conversion so that destIndex is never
                            ' read past its last slot. With destIndex {1, 3} and three qualifying
                            ' source items, the first two are written to positions 1 and 3, the
                            ' third ends the loop, and 2 is returned.
                            If sourceIndexCount >= destindexCount Then Exit For
                            ' The existing destination object is filled in place, so the return
                            ' value is not needed. The ByRef destList itself is never reassigned.
                            ConvertItem(source, destList(destIndex(sourceIndexCount)), oAppOption)
                            sourceIndexCount += 1

                    End Select

                Next
            End If
        End If

        '件数
        Return sourceIndexCount
    End Function


    ''' <summary>
    ''' UserAuthInfoクラスを変換する
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>変換後クラス</returns>
    Shared Function ConvertItem(ByVal source As cDO.Device.UserAuth.CUserInfo, ByVal dest As nDO.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As nDO.Device.UserAuth.CUserInfo

        ' A Nothing source gives Nothing, which CreateCollection then adds to its list as is.
        If source Is Nothing Then
            Return Nothing
        End If

        ' MoveCollection passes an existing object here, so any field not assigned below keeps its
        ' previous value.
        If dest Is Nothing Then
            dest = New nDO.Device.UserAuth.CUserInfo
        End If

        With dest
            ' Passing Nothing means AuthUserSetting is always replaced by a new object, even when
            ' dest already had one. ConvertAuthUserSetting reads source.AuthUserSetting without a
            ' null check.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Authentication data is copied only for the "CardAuth" method. For any other
                    ' method, dest.UserAuthData is left unchanged.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' This writes onto the AuthUserSetting created earlier in this method, so
                        ' it must run after that assignment or the value would be overwritten.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If



                End With
            End If

            ' Counters are set only when the source has an AuthCounter. Without one, dest
            ' keeps its previous AuthCounter.
            If Not source.AuthCounter Is Nothing Then
                ' A new counter object and new lists are built each time, so no counters from a
                ' previous dest survive. Each source list's Count is read without a null check.
                .AuthCounter = New nDO.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter

                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim intCounter As Integer = 0
                    .TotalCounterList = New nDO.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCounter = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        ' Each counter is converted into a new object, and the source order is
                        ' kept in every list below.
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCounter), Nothing))
                    Next
                    .CopyCounterList = New nDO.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCounter = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCounter), Nothing))
                    Next
                    .PrintCounterList = New nDO.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCounter = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCounter), Nothing))
                    Next
                    .ScanFaxCounterList = New nDO.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCounter = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCounter), Nothing))
                    Next
                    .TotalSizeCounterList = New nDO.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intCounter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCounter), Nothing))
                    Next
                End With
            End If

            'V45-V74 レベル編集フォーマット対応

            'レベル設定
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Only the enable flag and the level are copied from the source's level setting.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            'グループ設定
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                '群数分のデータを追加
                Dim inWork As nDO.Device.UserAuth.Parameter.CUserReferLicenceGroup
                ' Twenty groups are appended, numbered "1" to "20" as strings, with only
                ' ReferGroupNo set. No group data is read from the source, and the groups are
                ' added to the setting object created earlier in this method.
                For intLoop As Integer = 1 To 20
                    inWork = New nDO.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    inWork.ReferGroupNo = intLoop.ToString
                    .ReferGroupList.Add(inWork)

                Next

            End With
            ' The edit flag is translated by the common helper rather than copied, because the V74
            ' and V70 enums are different types.
            .EditFlag = nConvComm.GetEditFlag(source.EditFlag)
            ' Whether a counter clear should be executed is carried over unchanged.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest

    End Function


    ''' <summary>
    ''' AuthUserSettingクラスを変換する
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>変換後クラス</returns>
    Shared Function ConvertAuthUserSetting(ByVal source As cDO.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As nDO.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As nDO.Device.UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef, so a caller's Nothing variable is replaced by the new object. ConvertItem
        ' passes a literal Nothing, so only the return value reaches it.
        If dest Is Nothing Then
            dest = New nDO.Device.UserAuth.Parameter.CAuthUserSetting
        End If
        With dest
            ' Plain values are copied directly. The nested groups below are written into dest's
            ' existing sub-objects rather than replacing them.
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

            ' Only Limit and IsLimitOn exist for the total, whereas black-and-white and color
            ' printing also carry IsPrint.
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
            .ColorSend.IsSend = source.ColorSend.IsSend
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
                '' V70：  V53以前Formatを考慮した機能許諾取得
                .EnableCopy2 = nConvComm.ConvertFunctionLimitV74toV70forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                ' Copy, print and print-send permissions go through the conversion helper together
                ' with the application options. Scan and fax-send are copied unchanged just below.
                .EnablePrint2 = nConvComm.ConvertFunctionLimitV74toV70forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = nConvComm.ConvertFunctionLimitV74toV70forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                ' Both pairs of limit fields, IsLimitOn/Limit and LimitOn/LimitValue, are copied
                ' as they are, without reconciling one pair with the other.
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue

            End With
        End With
        Return dest

    End Function


    ''' <summary>
    ''' TypeCounterクラスを変換する
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>変換後クラス</returns>
    Shared Function ConvertTypeCounter(ByVal source As cDO.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As nDO.Device.UserAuth.Parameter.CTypeCounter) As nDO.Device.UserAuth.Parameter.CTypeCounter
        ' Same ByRef pattern as ConvertAuthUserSetting. ConvertItem passes Nothing, so every call
        ' creates a new counter.
        If dest Is Nothing Then
            dest = New nDO.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest

    End Function


    ''' <summary>
    ''' SizeCounterクラスを変換する
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>変換後クラス</returns>
    Shared Function ConvertSizeCounter(ByVal source As cDO.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As nDO.Device.UserAuth.Parameter.CSizeCounter) As nDO.Device.UserAuth.Parameter.CSizeCounter
        ' Same ByRef pattern as the other converters. ConvertItem passes Nothing, so every call
        ' creates a new size counter holding the size code and its count.
        If dest Is Nothing Then
            dest = New nDO.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count

        End With
        Return dest

    End Function

End Class
End Namespace
