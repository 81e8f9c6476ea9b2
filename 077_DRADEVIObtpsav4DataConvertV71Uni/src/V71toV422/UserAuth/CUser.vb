' Converts V71 user-authentication data into the V422 form, either by building a new collection or
' by writing converted users into chosen slots of an existing one. CreateCollection and
' MoveCollection both hand each source user to ConvertItem. ConvertItem creates or fills the
' destination user, calls ConvertAuthUserSetting for the settings block, and calls
' ConvertTypeCounter and ConvertSizeCounter for each counter entry. MoveCollection picks
' destination slots by their edit flags and pairs them with source users in list order, so its
' result depends on the order of both lists. Edit flags are mapped through CCommon.GetEditFlag.
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DstUserAuth = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DstParam = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports SrcEnum = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports DstEnum = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V71toV422.UserAuth
''' <summary>
''' Contains only Shared functions and keeps no state, so each call depends only on its arguments.
''' </summary>
Public Class CUser
#Region "Method"

    ''' <summary>
    ''' Userオブジェクトの生成
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <param name="oAppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2012/12/30　v4.0.1.x
    '''         新規作成
    ''' </history>
    Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, _
        ByVal oAppOption As CAppOption) As DstUserAuth.CUserInfoCollection

        ' Every source item is converted whatever its edit flag, so Deleted users also reach the
        ' result, and in the same order as sourceList.
        Dim oReturn As New DstUserAuth.CUserInfoCollection
        For Each oItem As SrcUserAuth.CUserInfo In sourceList
            oReturn.Add(ConvertItem(oItem, Nothing, oAppOption))
        Next
        Return oReturn
    End Function


    ''' <summary>
    ''' リスト要素の一部を変換する
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <param name="destList">変換先リスト</param>
    ''' <param name="intStartIndex">リスト要素の開始インデックス</param>
    ''' <param name="oAppOption">アプリ動作オプション</param>
    ''' <returns>変換した件数</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2012/12/30　v4.01.x
    '''         新規作成
    ''' </history>
    Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByRef destList As DstUserAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

        ' Holds the destination indices to fill, in ascending order; it stays Nothing until the
        ' first match and grows by one element per match through ReDim Preserve.
        Dim intEditPrintModeListIndex() As Integer = Nothing
        Dim intEditFlagNumber As Integer = 0
        Dim intSourceIndex As Integer = 0
        With destList
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < .Count Then
                '変換要素IndexのList作成
                For intIndex As Integer = intStartIndex To .Count - 1
                    ' Only Appended and Modified destination entries become targets; Registered
                    ' and Deleted entries, and all entries before intStartIndex, are never
                    ' overwritten. Example: start 2 with flags Modified, Registered, Appended at
                    ' indices 2 to 4 gives the index list 2, 4 and intEditFlagNumber 2.
                    Select Case .Item(intIndex).EditFlag
                        Case DstEnum.EEditFlag.Appended, DstEnum.EEditFlag.Modified
                            ReDim Preserve intEditPrintModeListIndex(intEditFlagNumber)
                            intEditPrintModeListIndex(intEditFlagNumber) = intIndex
                            intEditFlagNumber += 1
                    End Select
                Next
                If intEditFlagNumber > 0 Then
                    '要素数分繰り返し
                    For Each oItem As SrcUserAuth.CUserInfo In sourceList
                        '変換処理
                        Select Case oItem.EditFlag
                            ' Registered source users are converted as well as Appended and
                            ' Modified ones.
                            Case SrcEnum.EEditFlag.Appended, SrcEnum.EEditFlag.Modified, SrcEnum.EEditFlag.Registered
                                ' Pairing is by position: the nth non-deleted source item is
                                ' written into the nth Added or Edited destination entry.
                                ' Non-deleted source items beyond the collected indices are not
                                ' written.
                                If intSourceIndex >= intEditFlagNumber Then Exit For
                                ' ConvertItem writes into the existing destination object, so the
                                ' collection keeps its length and order and the returned reference
                                ' is not needed.
                                ConvertItem(oItem, .Item(intEditPrintModeListIndex(intSourceIndex)), oAppOption)
                                intSourceIndex += 1
                            ' Deleted source users take no slot, so the next non-deleted user
                            ' fills the slot that is still free.
                            Case SrcEnum.EEditFlag.Deleted
                        End Select
                    Next oItem
                End If
            End If
        End With
        ' Number of destination slots actually written, at most the number of Appended or Modified
        ' slots found; in the example above, three non-deleted source users still give 2.
        Return intSourceIndex
    End Function


    ''' <summary>
    ''' 要素の変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <param name="oAppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2012/12/30　v4.0.1.x
    '''         新規作成
    ''' </history>
    Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo, ByVal dest As DstUserAuth.CUserInfo, _
        ByVal oAppOption As CAppOption) As DstUserAuth.CUserInfo
        ' A Nothing source yields Nothing and leaves any supplied dest untouched.
        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New DstUserAuth.CUserInfo
        End If

        With dest
            ' The settings block is always a fresh object from ConvertAuthUserSetting and replaces
            ' whatever dest held; source.AuthUserSetting must be set, because that method reads it
            ' without a check.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)


            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Card data is copied only for the exact method text CardAuth; for any other
                    ' method, or a Nothing UserAuthData, dest keeps its existing UserAuthData
                    ' values. The CardAuthData write into dest.AuthUserSetting has to come after
                    ' the replacement above, or the new settings object would drop it.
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
            ' With no source counter, dest keeps whatever AuthCounter it had; otherwise a new
            ' counter is built and each of its five lists is rebuilt in source order, so no old
            ' destination entries survive.
            If source.AuthCounter IsNot Nothing Then
                .AuthCounter = New DstParam.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim intIndex As Integer = 0
                    ' Each source counter list must be non-Nothing for its Count to be read; an
                    ' empty list leaves the new destination list empty.
                    .TotalCounterList = New DstParam.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                    Next

                    .CopyCounterList = New DstParam.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                    Next

                    .PrintCounterList = New DstParam.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
                    Next

                    .ScanFaxCounterList = New DstParam.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                    Next

                    .TotalSizeCounterList = New DstParam.CSizeCounterCollection
                    For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                    Next

                End With
            End If

            ' ConvertAuthUserSetting does not copy ReferLicence, so the refer level is carried
            ' over here into the settings object created above.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            Dim oSubList As DstParam.CUserReferLicenceGroup
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Adds 20 entries with ReferGroupNo set to the strings "1" to "20" and nothing
                ' else; no group data is read from source. The list belongs to the settings object
                ' built earlier in this call.
                For intEditFlag As Integer = 1 To 20
                    oSubList = New DstParam.CUserReferLicenceGroup
                    oSubList.ReferGroupNo = intEditFlag.ToString
                    .ReferGroupList.Add(oSubList)
                Next
            End With

            ' Maps the V71 edit flag to its V422 value with the shared CCommon helper.
            .EditFlag = UnityToUnity.V71toV422.Common.CCommon.GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' 認証ユーザー設定データを変換する
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <param name="oAppOption">アプリ動作オプション</param>
    ''' <returns>変換済みデータ</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2013/02/19　v4.1.41.x
    ''' 2013/02/12　v4.1.39.x
    '''         新規作成
    ''' </history>
    Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParam.CAuthUserSetting, _
        ByRef dest As DstParam.CAuthUserSetting, ByVal oAppOption As CAppOption) As DstParam.CAuthUserSetting

        ' A Nothing dest gets a new object, and because dest is ByRef the caller's variable
        ' receives it too. source has no Nothing check and must be set, as must each nested block
        ' read below.
        If dest Is Nothing Then
            dest = New DstParam.CAuthUserSetting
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
            .AccountStop = source.AccountStop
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

                ' The five string fields ending in 2 decide the final Print, PrintSend, Copy, Scan
                ' and FaxSend permissions and overwrite the Boolean copies made just above. Only
                ' the exact text "Off" disables a permission; any other value enables it,
                ' including an empty or Nothing string. For example, "off" in lower case gives
                ' True.
                With source.FunctionLimit

                    If .EnablePrint2 = "Off" Then
                        dest.FunctionLimit.IsEnablePrint = False
                    Else
                        dest.FunctionLimit.IsEnablePrint = True
                    End If

                    If .EnablePrintSend2 = "Off" Then
                        dest.FunctionLimit.IsEnablePrintSend = False
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = True
                    End If

                    If .EnableCopy2 = "Off" Then
                        dest.FunctionLimit.IsEnableCopy = False
                    Else
                        dest.FunctionLimit.IsEnableCopy = True
                    End If

                    If .EnableScan2 = "Off" Then
                        dest.FunctionLimit.IsEnableScan = False
                    Else
                        dest.FunctionLimit.IsEnableScan = True
                    End If

                    If .EnableFaxSend2 = "Off" Then
                        dest.FunctionLimit.IsEnableFaxSend = False
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = True
                    End If

                    'カラー印刷可設定・カラー送信可設定はデフォルトtrueとする
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    ' Black-and-white printing is forced on as well, so the IsPrint and IsSend
                    ' values copied from source above never reach the result.
                    dest.BwPrint.IsPrint = True

                End With
            End With
            ' Both the Boolean and the value forms of the box number limit are copied as they
            ' stand, with nothing tying IsLimitOn and Limit to LimitOn and LimitValue.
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
    ''' タイプカウンターオブジェクトの生成
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2012/08/28　v4.0.0.x
    ''' </history>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, _
        ByRef dest As DstParam.CTypeCounter) _
        As DstParam.CTypeCounter

        ' Copies the counter type and count unchanged; a Nothing dest is replaced by a new object,
        ' which ConvertItem relies on when it passes Nothing and uses the return value.
        If dest Is Nothing Then
            dest = New DstParam.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function
    ''' <summary>
    ''' サイズカウンターオブジェクトの生成
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2012/08/28　v4.0.0.x
    ''' </history>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, _
        ByRef dest As DstParam.CSizeCounter) _
        As DstParam.CSizeCounter

        ' Same pattern as ConvertTypeCounter, applied to the size code and count.
        If dest Is Nothing Then
            dest = New DstParam.CSizeCounter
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
