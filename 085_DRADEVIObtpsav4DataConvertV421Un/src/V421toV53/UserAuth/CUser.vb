' Converts user authentication records from the V421 data objects into the V53 data objects.
' CreateCollection builds a new V53 collection by converting each source record, while
' MoveCollection writes converted records into existing V53 slots chosen by their edit flags. Both
' pass each record to ConvertItem, which fills one V53 record and hands the nested parts to
' ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter. Each converter fills a
' destination object it is given, or creates one when given Nothing, so the same code serves both
' fresh and in-place conversion. The plugin option object is passed down only to choose the colour
' mode of enabled functions.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine

Namespace V421toV53.UserAuth
''' <summary>
''' Every member is Shared and the class keeps no fields, so callers need no instance and no
''' particular order of calls.
''' </summary>
Public Class CUser

#Region " Methods "

    ''' <summary>
    ''' [変 換 元]CUserInfoCollectionオブジェクトから[変 換 先]CUserInfoCollectionオブジェクトを作成する
    ''' </summary>
    ''' <param name="sourceList">[IN]ListメンバがCUserInfoオブジェクトのListオブジェクト</param>
    ''' <returns>[OUT]CUserInfoCollectionオブジェクト</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.CUserInfoCollection
        ' The result is always a new collection with one entry per source entry, in source order,
        ' and an empty source gives an empty collection. A Nothing source entry becomes a Nothing
        ' entry, because ConvertItem returns Nothing for it.
        Dim destList As New DataObjectV53.Device.UserAuth.CUserInfoCollection
        For Each sourceItem As DataObjectV421.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem create a fresh V53 record for each item.
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' [変 換 元]CUserInfoCollectionオブジェクトのEditFlagにより、[変 換 先]CUserInfoCollectionオブジェクトの要素へコピーする
    ''' </summary>
    ''' <param name="sourceList">[IN] ListメンバがCUserInfoオブジェクトのListオブジェクト</param>
    ''' <param name="destList">[IN/OUT] ListメンバがCUserInfoオブジェクトのListオブジェクト</param>
    ''' <param name="intStartIndex">[IN] destListインデックス開始位置</param>
    ''' <returns>[OUT]処理件数</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        '------------------------------------------------------
        '変数宣言
        '------------------------------------------------------
        'Add/Deleteの対象となるDestListのIndex
        Dim aryAddModifyDelete As Integer() = Nothing
        'Add/Deleteの対象となるDestListからの参照数
        Dim AddModifyDeleteCnt As Integer = 0
        'SourceListからの参照数
        Dim intCnt As Integer = 0

        '------------------------------------------------------
        '変換先用変数
        '------------------------------------------------------
        Dim sourceItem As DataObjectV421.Device.UserAuth.CUserInfo

        '------------------------------------------------------
        ' Addを行う必要のあるIndex値を配列に格納
        '------------------------------------------------------
        With destList
            Dim intDestCnt As Integer
            ' Nothing is converted unless intStartIndex is below Count. Otherwise the function
            ' returns 0 and destList is left untouched.
            If intStartIndex < .Count Then
                ' This first pass only records indices, and no destination record changes until
                ' the second pass below.
                For intDestCnt = intStartIndex To .Count - 1
                    '------------------------------------------------------
                    ' EditFlag判定
                    '------------------------------------------------------
                    Select Case .Item(intDestCnt).EditFlag
                        ' Only slots flagged Appended or Deleted are reused as targets, and slots
                        ' with any other flag keep their contents.
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                            '------------------------------------------------------
                            ' Add,Delete時
                            ' 配列を拡張し、Add/Deleteが必要なindex値を格納する
                            '------------------------------------------------------
                            ReDim Preserve aryAddModifyDelete(AddModifyDeleteCnt)
                            ' The array grows by one element per match, so it holds the matching
                            ' indices in ascending order and AddModifyDeleteCnt always equals its
                            ' length.
                            aryAddModifyDelete(AddModifyDeleteCnt) = intDestCnt
                            AddModifyDeleteCnt += 1
                    End Select
                Next

                '------------------------------------------------------
                ' Add, Modify件数をもとに、変換を繰り返す
                ' 削除済みレコードは後ろに詰める
                '------------------------------------------------------
                If AddModifyDeleteCnt > 0 Then
                    ' Each source item flagged Nothing, Add or Modify takes the next collected
                    ' slot in order. Once every collected slot is filled, the loop stops and the
                    ' remaining such items are not moved.
                    For Each sourceItem In sourceList
                        '------------------------------------------------------
                        ' EditFlag判定
                        '------------------------------------------------------
                        Select Case sourceItem.EditFlag
                            ' Source records flagged Deleted, or with any flag not listed here,
                            ' are passed over without using a slot.
                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                                '------------------------------------------------------
                                ' Add,Modifyの場合、処理を行う
                                '------------------------------------------------------
                                If intCnt >= AddModifyDeleteCnt Then Exit For
                                ' Example: destList has five items and intStartIndex is 2, with
                                ' flags Appended, another flag, and Deleted at indices 2 to 4, so
                                ' the slots are [2, 4]. Source records flagged Modified, Deleted
                                ' and Appended then go to slot 2, nowhere, and slot 4, and the
                                ' function returns 2. The existing record in each slot is
                                ' overwritten in place, including its EditFlag.
                                ConvertItem(sourceItem, .Item(aryAddModifyDelete(intCnt)), oAppOption)
                                intCnt += 1
                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                                '削除フラグが立っているデータは何もしない
                        End Select
                    Next
                End If
            End If
        End With

        ' The count of records converted, which is never more than the number of collected slots.
        Return intCnt

    End Function

    ''' <summary>
    ''' [変 換 元]CUserInfoオブジェクトから[変 換 先]CUserInfoオブジェクトへ変換する
    ''' </summary>
    ''' <param name="source">[IN]CUserInfoオブジェクト</param>
    ''' <param name="dest">[IN/OUT]CUserInfoオブジェクト</param>
    ''' <param name="oAppOption">[IN]プラグイン自身の情報</param>
    ''' <returns>[OUT]変換後のCUserInfoオブジェクト</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CUserInfo, _
                                        ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo, _
                                        ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.CUserInfo

        ' A Nothing source leaves dest untouched. This is how CreateCollection ends up adding
        ' Nothing entries.
        If source Is Nothing Then Return Nothing

        '------------------------------------------------------
        '変数宣言
        '------------------------------------------------------
        Dim intCnt As Integer       'Listカウント用
        Dim li As Integer       'Listカウント用
        Dim destChildUserAuthData As DataObjectV53.Device.UserAuth.Parameter.CUserAuthData
        Dim destChildAuthCounter As DataObjectV53.Device.UserAuth.Parameter.CAuthCounter
        Dim destChildTypedataArry As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        Dim destChildSizeCounter As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

        Dim destData As DataObjectV53.Device.UserAuth.CUserInfo

        ' This variable stays Nothing, so ConvertAuthUserSetting always builds a new
        ' CAuthUserSetting that replaces whatever AuthUserSetting dest held. The card data and
        ' refer settings below are written into that new object.
        Dim destSourcedAuthUserSetting As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

        '------------------------------------------------------
        ' 作成したCloneをdestへSetする
        '------------------------------------------------------
        If dest Is Nothing Then
            ' When dest is supplied, that same object is filled and returned, so MoveCollection
            ' sees the changes through the slot it passed in.
            dest = New DataObjectV53.Device.UserAuth.CUserInfo
        End If

        ' destData and dest refer to the same object, and both names are used below.
        destData = dest

        '=====================================================
        '変換前のオブジェクトをインスタンス化し変数へ格納
        '-----------------------------------------------------
        destData.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, destSourcedAuthUserSetting, oAppOption)

        'ユーザ認証によって稼働されるサービス(次期機のオブジェクト変換前)
        If Not source.UserAuthData Is Nothing Then

            '変換先のオブジェクトをインスタンス化(変換後)
            destChildUserAuthData = destData.UserAuthData

            ' The UserAuthData object already on the destination is filled in place rather than
            ' replaced, so it must exist there. Only the "CardAuth" method is carried over; for
            ' any other value the destination's UserAuthData keeps what it held.
            Select Case source.UserAuthData.DeviceAuthMethod
                Case "CardAuth"
                    destChildUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                    destChildUserAuthData.AuthNo = source.UserAuthData.AuthNo
                    destChildUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize
                    destChildUserAuthData.AuthData = source.UserAuthData.AuthData
                    destChildUserAuthData.CardType = source.UserAuthData.CardType
                    ' The card data is read from source.AuthUserSetting rather than from
                    ' UserAuthData, and it lands in the AuthUserSetting just built by
                    ' ConvertAuthUserSetting.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                Case Else

            End Select

        End If

        '使用枚数枠情報(次期機のオブジェクト変換前)
        If Not source.AuthCounter Is Nothing Then

            ' A new CAuthCounter replaces the old one, so no counters from a reused destination
            ' survive. When source.AuthCounter is Nothing this whole block is skipped and the
            ' destination's AuthCounter stays as it was.
            destData.AuthCounter = New DataObjectV53.Device.UserAuth.Parameter.CAuthCounter
            '変換先のオブジェクトをインスタンス化(変換後)
            destChildAuthCounter = destData.AuthCounter
            destChildAuthCounter.AuthNo = source.AuthCounter.AuthNo
            destChildAuthCounter.UserType = source.AuthCounter.UserType

            'トータル使用枚数リスト(次期機のオブジェクト変換前)
            intCnt = 0
            destChildAuthCounter.TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
            ' Each counter list is rebuilt from empty, and the loop runs zero times for an empty
            ' source list. The source lists are read without a Nothing check, so each must be set.
            ' Passing Nothing makes ConvertTypeCounter create a new element every time.
            For intCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                destChildAuthCounter.TotalCounterList.Add( _
                    ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCnt), Nothing) _
                )
            Next

            'コピー使用枚数リスト(次期機のオブジェクト変換前)
            destChildAuthCounter.CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
            For intCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                destChildAuthCounter.CopyCounterList.Add( _
                    ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCnt), Nothing) _
                )
            Next

            'プリント使用枚数リスト(次期機のオブジェクト変換前)
            destChildAuthCounter.PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
            For intCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                destChildAuthCounter.PrintCounterList.Add( _
                    ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCnt), Nothing) _
                )
            Next

            'ネットワークスキャン/Fax送信使用枚数リスト(次期機のオブジェクト変換前)
            destChildAuthCounter.ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
            For intCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                destChildAuthCounter.ScanFaxCounterList.Add( _
                    ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCnt), Nothing) _
                )
            Next

            ' Size counters follow the same rebuild pattern through ConvertSizeCounter.
            destChildAuthCounter.TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
            For intCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                destChildAuthCounter.TotalSizeCounterList.Add( _
                    ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCnt), Nothing) _
                )
            Next

            'オブジェクト解放
            destChildAuthCounter = Nothing
        End If

        'Authentication.UserInfo.AuthUserSetting.ReferLicence
        With destData.AuthUserSetting.ReferLicence.ReferLevelSetting
            ' source.AuthUserSetting and its ReferLicence are read without a Nothing check, so
            ' they must be set on every source record passed here.
            .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
            .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
        End With

        With destData.AuthUserSetting.ReferLicence.ReferGroupSetting
            Dim destChildUserReferLicenceGroup As Parameter.CUserReferLicenceGroup
            ' The group list is not taken from the source. Twenty new groups numbered "1" to "20"
            ' are appended to the destination's ReferGroupList, and only ReferGroupNo is set on
            ' each.
            For li = 1 To 20
                destChildUserReferLicenceGroup = New DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
                destChildUserReferLicenceGroup.ReferGroupNo = li.ToString
                .ReferGroupList.Add(destChildUserReferLicenceGroup)
            Next
        End With

        ' The flag is mapped between the two enum types by the shared CCommon helper. In
        ' MoveCollection this replaces the Appended or Deleted flag that caused the slot to be
        ' chosen.
        destData.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V421toV53.Common.CCommon.GetEditFlag(source.EditFlag)
        destData.IsExecuteCounterClear = source.IsExecuteCounterClear

        '------------------------------------------------------
        ' 作成したCloneを返す
        '------------------------------------------------------
        Return dest

    End Function

    ''' <summary>
    ''' [変 換 元]CAuthUserSettingオブジェクトから[変 換 先]CAuthUserSettingオブジェクトへ変換する
    ''' </summary>
    ''' <param name="source">[IN]変換元のインスタンス</param>
    ''' <param name="dest">[IN/OUT]変換先のインスタンス</param>
    ''' <param name="oAppOption">[IN]プラグイン自身の情報</param>
    ''' <returns>[OUT]変換後のCAuthUserSettingオブジェクト</returns>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef, so a newly created object also reaches the caller's variable. ConvertItem
        ' passes a Nothing variable and stores the return value.
        If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

        With dest
            ' source is read without a Nothing check, and the same holds for each of its child
            ' objects below, so a V421 setting must be fully populated.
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

            ' The value is derived from the track name just copied: a TrackName of "Sales" gives
            ' "On", while Nothing or "" gives "Off".
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            ' ------------------------------------------------------------------
            ' ==CAuthUserSetting.FunctionLimit(CFunctionLimit)
            ' ------------------------------------------------------------------
            Dim destChildFunctionLimit As Parameter.CFunctionLimit
            ' Child objects of dest are filled in place rather than replaced, so they must already
            ' exist on dest. The local variable is only an alias, and setting it to Nothing later
            ' clears just that alias.
            destChildFunctionLimit = .FunctionLimit
            destChildFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint
            destChildFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan
            destChildFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
            destChildFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy
            destChildFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
            destChildFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox
            destChildFunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
            destChildFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
            destChildFunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
            destChildFunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
            destChildFunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
            destChildFunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser


            ' Each boolean maps to a three-state string. False gives "Off", and True gives "All"
            ' when BulkFunctionConvertTrueIsColor is set, otherwise "BlackOnly". For example,
            ' IsEnablePrint True with the option False yields EnablePrint2 "BlackOnly". oAppOption
            ' is read only when the flag is True.
            If source.FunctionLimit.IsEnablePrint Then
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    destChildFunctionLimit.EnablePrint2 = "All"
                Else
                    destChildFunctionLimit.EnablePrint2 = "BlackOnly"
                End If
            Else
                destChildFunctionLimit.EnablePrint2 = "Off"
            End If
            ' Print send uses the same rule, driven by IsEnablePrintSend.
            If source.FunctionLimit.IsEnablePrintSend Then
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    destChildFunctionLimit.EnablePrintSend2 = "All"
                Else
                    destChildFunctionLimit.EnablePrintSend2 = "BlackOnly"
                End If
            Else
                destChildFunctionLimit.EnablePrintSend2 = "Off"
            End If
            ' Scan uses the same rule, driven by IsEnableScan.
            If source.FunctionLimit.IsEnableScan Then
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    destChildFunctionLimit.EnableScan2 = "All"
                Else
                    destChildFunctionLimit.EnableScan2 = "BlackOnly"
                End If
            Else
                destChildFunctionLimit.EnableScan2 = "Off"
            End If
            ' Copy uses the same rule, driven by IsEnableCopy.
            If source.FunctionLimit.IsEnableCopy Then
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    destChildFunctionLimit.EnableCopy2 = "All"
                Else
                    destChildFunctionLimit.EnableCopy2 = "BlackOnly"
                End If
            Else
                destChildFunctionLimit.EnableCopy2 = "Off"
            End If
            ' Fax send uses the same rule. The other boolean flags copied above, such as
            ' IsEnableBox, get no three-state value here.
            If source.FunctionLimit.IsEnableFaxSend Then
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    destChildFunctionLimit.EnableFaxSend2 = "All"
                Else
                    destChildFunctionLimit.EnableFaxSend2 = "BlackOnly"
                End If
            Else
                destChildFunctionLimit.EnableFaxSend2 = "Off"
            End If


            destChildFunctionLimit = Nothing

            ' ------------------------------------------------------------------
            ' ==CAuthUserSetting.TotalPrint(CTotalPrint)
            ' ------------------------------------------------------------------
            Dim destChildTotalPrint As Parameter.CTotalPrint
            ' The limit and its switch are copied unchanged and independently, with no value
            ' derived from the other.
            destChildTotalPrint = .TotalPrint
            destChildTotalPrint.Limit = source.TotalPrint.Limit
            destChildTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn
            destChildTotalPrint = Nothing

            ' ------------------------------------------------------------------
            ' ==CAuthUserSetting.BwPrint(CBwPrint)
            ' ------------------------------------------------------------------
            Dim destChildBwPrint As Parameter.CBwPrint
            ' The black-and-white settings are copied field by field into the destination's
            ' existing BwPrint object.
            destChildBwPrint = .BwPrint
            destChildBwPrint.IsLimitOn = source.BwPrint.IsLimitOn
            destChildBwPrint.IsPrint = source.BwPrint.IsPrint
            destChildBwPrint.Limit = source.BwPrint.Limit
            destChildBwPrint = Nothing

            ' ------------------------------------------------------------------
            ' ==CAuthUserSetting.ColorPrint(CColorPrint)
            ' ------------------------------------------------------------------
            Dim destChildColorPrint As Parameter.CColorPrint
            ' The colour print settings are copied the same way into the existing ColorPrint
            ' object.
            destChildColorPrint = .ColorPrint
            destChildColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
            destChildColorPrint.IsPrint = source.ColorPrint.IsPrint
            destChildColorPrint.Limit = source.ColorPrint.Limit
            destChildColorPrint = Nothing

            ' ------------------------------------------------------------------
            ' ==CAuthUserSetting.ColorSend(CUserColorSend)
            ' ------------------------------------------------------------------
            Dim destChildUserColorSend As Parameter.CUserColorSend
            ' Only IsSend is carried over for colour sending.
            destChildUserColorSend = .ColorSend
            destChildUserColorSend.IsSend = source.ColorSend.IsSend
            destChildUserColorSend = Nothing

            ' ------------------------------------------------------------------
            ' ==CAuthUserSetting.BoxNumberLimit(CBoxNumberLimit)
            ' ------------------------------------------------------------------
            Dim destChildBoxNumberLimit As Parameter.CUserBoxLimit
            ' Both pairs, IsLimitOn with Limit and LimitOn with LimitValue, are copied as they
            ' stand, without any conversion between them.
            destChildBoxNumberLimit = .BoxNumberLimit
            destChildBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
            destChildBoxNumberLimit.Limit = source.BoxNumberLimit.Limit
            destChildBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn
            destChildBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue
            destChildBoxNumberLimit = Nothing

        End With


        '------------------------------------------------------
        ' 作成したCloneを返す
        '------------------------------------------------------
        Return dest

    End Function

    ''' <summary>
    ''' [変 換 元]CTypeCounterオブジェクトから[変 換 先]CTypeCounterオブジェクトへ変換する
    ''' </summary>
    ''' <param name="source">[IN]変換元のインスタンス</param>
    ''' <param name="dest">[IN/OUT]変換先のインスタンス</param>
    ''' <returns>[OUT]変換後のCTypeCounterオブジェクト</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, _
                                                ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        ' A supplied counter is overwritten and returned. With Nothing, a new counter is created
        ' and also written back through the ByRef dest.
        If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        ' The returned object is dest itself, so ConvertItem can add the return value to its list
        ' directly.
        Return dest

    End Function

    ''' <summary>
    ''' [変 換 元]CSizeCounterオブジェクトから[変 換 先]CSizeCounterオブジェクトへ変換する
    ''' </summary>
    ''' <param name="source">[IN]変換元のインスタンス</param>
    ''' <param name="dest">[IN/OUT]変換先のインスタンス</param>
    ''' <returns>[OUT]変換後のCSizeCounterオブジェクト</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
        ' The same pattern applies as in ConvertTypeCounter: SizeCode and Count are copied
        ' unchanged, and source must not be Nothing.
        If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function
#End Region

End Class
End Namespace
