' Converts user-authentication data objects from the V521 model into the V55 model.
' CreateCollection builds a new V55 collection from every source item, while MoveCollection writes
' qualifying source items into destination slots marked Deleted or NotRegistered. Both send each
' item through ConvertItem, which rebuilds the account settings through ConvertAuthUserSetting,
' copies card authentication data, rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter, and appends twenty refer-group entries. The IsMonochrome flag is passed down
' to ConvertAuthUserSetting, where it changes how the colour-related function limits are carried
' over.
Option Strict On
Option Explicit On
Option Infer Off


Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V521toV55.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V521toV55.UserAuth

    Public Class CUser

        ''' <summary>
        ''' 新規CUserInfoCollectionを返す(デバイス種別によって個数が異なる場合の対応)
        ''' </summary>
        ''' <param name="sourceList">変換元CUserInfoCollection</param>
        ''' <param name="oAppOption">オプションライセンス</param>
        ''' <param name="IsMonochrome">作成するコレクション(CUserInfoCollection)を白黒とするフラグ</param>
        ''' <returns>新規に作成されるCUserInfoCollection </returns>
        ''' <remarks>新規に作成される、CUserInfoCollectionは設定値(Collection)のみ設定された値である。 </remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV521.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfoCollection
            ' The result starts empty, and its items come only from the loop below.
            Dim returnValue As New CUserInfoCollection
            For Each oDOResult As DataObjectV521.Device.UserAuth.CUserInfo In sourceList
                ' ConvertItem is given Nothing as the destination, so it allocates a fresh V55
                ' CUserInfo for each item; a Nothing source item yields Nothing, which is passed
                ' to Add unchanged.
                returnValue.Add(ConvertItem(oDOResult, Nothing, oAppOption, IsMonochrome))
            Next
            ' Every source item is converted whatever its EditFlag, unlike MoveCollection, which
            ' filters by flag.
            Return returnValue
        End Function

        ''' <summary>
        ''' コレクションの値を移送する(デバイス種別によって個数が異なる場合の対応)
        ''' </summary>
        ''' <param name="sourceList">変換元CUserInfoCollection</param>
        ''' <param name="destList">変換先CUserInfoCollection(移送したいDBの分の要素が挿入済みであること)</param>
        ''' <param name="intStartIndex">変換先で移送を開始する場所</param>
        ''' <param name="oAppOption">オプションライセンス</param>
        ''' <param name="IsMonochrome">設定を行うコレクション(CUserInfoCollection)を白黒とするフラグ</param>
        ''' <returns>変換先で実際に移送した要素数 </returns>
        ''' <remarks>実行と同時にdestListの内容も変更される </remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV521.Device.UserAuth.CUserInfoCollection, _
                                                        ByRef destList As CUserInfoCollection, _
                                                        ByVal intStartIndex As Integer, _
                                                        ByVal oAppOption As CAppOption, _
                                                        ByVal IsMonochrome As Boolean) As Integer
            ' The variable i walks the destination indexes from intStartIndex to the end.
            Dim i As Integer
            ' cnt counts the destination slots actually written and is the return value; it stays
            ' 0 when intStartIndex is past the last destination index or no slot is free.
            Dim cnt As Integer = 0
            '移送先領域の編集可能な要素数をカウント 
            If intStartIndex <= destList.Count - 1 Then
                ' editdest collects, in ascending order, the indexes of destination slots that may
                ' be overwritten.
                Dim editdest() As Integer = Nothing
                Dim cntEditable As Integer = 0
                For i = intStartIndex To destList.Count - 1
                    Select Case destList.Item(i).EditFlag
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            ' The array grows by one per free slot. Example: with 5 destination
                            ' items and intStartIndex 1, if items 2 and 4 are Deleted or
                            ' NotRegistered, editdest becomes {2, 4} and cntEditable becomes 2.
                            ReDim Preserve editdest(cntEditable)
                            editdest(cntEditable) = i
                            cntEditable += 1
                    End Select
                Next
                '移送元要素を順に移送
                If cntEditable > 0 Then
                    ' Only source items flagged Modified, Appended or Registered are transferred;
                    ' other items are skipped and use no slot.
                    For Each oDOSource As DataObjectV521.Device.UserAuth.CUserInfo In sourceList
                        Select Case oDOSource.EditFlag
                            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Transfer stops once every free slot is used. Example: with 3
                                ' qualifying source items and editdest {2, 4}, the first two go to
                                ' slots 2 and 4, the third is dropped, and 2 is returned.
                                If cnt >= cntEditable Then Exit For
                                ' The existing destination object is passed in, so ConvertItem
                                ' overwrites it in place and its return value is not needed.
                                ConvertItem(oDOSource, destList.Item(editdest(cnt)), oAppOption, IsMonochrome)
                                cnt += 1
                        End Select
                    Next
                End If
            End If
            ' The result can be smaller than the number of qualifying source items when free slots
            ' run out.
            Return cnt
        End Function


        ''' <summary>
        ''' 移送元DOの値を移送先DOにコピーする(デバイス種別によって個数が異なる場合の対応)
        ''' </summary>
        ''' <param name="source">変換元DO</param>
        ''' <param name="dest">変換先DO</param>
        ''' <param name="oAppOption">オプションライセンス</param>
        ''' <param name="IsMonochrome">設定を行うコレクション(CUserInfoCollection)を白黒とするフラグ</param>
        ''' <returns>変換先DO </returns>
        ''' <remarks>実行と同時に移送元DOの値が移送先DOにコピーされる。
        ''' 移送先DOの領域が確保されていない場合は領域が確保されDefault値が設定される。</remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV521.Device.UserAuth.CUserInfo, _
                                                     ByVal dest As DataObjectV55.Device.UserAuth.CUserInfo, _
                                                     ByVal oAppOption As CAppOption, _
                                                     ByVal IsMonochrome As Boolean) As DataObjectV55.Device.UserAuth.CUserInfo
            '---NULLチェック---
            If source Is Nothing Then Return Nothing
            ' When dest is given, it is modified in place, so the caller's object carries all the
            ' changes below.
            If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.CUserInfo()

            ' intIndex is reused as the loop index for every counter list below.
            Dim intIndex As Integer
            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a new settings object, which
                ' replaces any settings dest already had. This step must come first because later
                ' steps write CardAuthData and ReferLicence into this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                If Not (source.UserAuthData Is Nothing) Then
                    ' The values go into dest's existing UserAuthData object, which is not created
                    ' here.
                    With .UserAuthData
                        ' Only card authentication data is carried over; for any other
                        ' DeviceAuthMethod, dest.UserAuthData keeps its previous values.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' ConvertAuthUserSetting does not copy CardAuthData, so it is set here
                            ' on the newly built settings object, and only for card
                            ' authentication.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                ' When the source has no AuthCounter, dest keeps whatever AuthCounter it already
                ' had.
                If Not (source.AuthCounter Is Nothing) Then
                    ' A new counter object is created so that the lists below start empty and are
                    ' never added to old contents of an existing dest.
                    .AuthCounter = New DataObjectV55.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        intIndex = 0
                        '-- TotalCounter --
                        .TotalCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' The loop runs zero times for an empty source list, and each entry is
                        ' converted into a new CTypeCounter because Nothing is passed as the
                        ' destination.
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add( _
                                ConvertTypeCounter( _
                                    source.AuthCounter.TotalCounterList(intIndex), Nothing))
                        Next
                        '-- CopyCounter --
                        .CopyCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Copy counters are converted in the same way as the total counters.
                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add( _
                                ConvertTypeCounter( _
                                    source.AuthCounter.CopyCounterList(intIndex), Nothing))
                        Next
                        '-- PrintCounter --
                        .PrintCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Print counters are converted in the same way, keeping the source order.
                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add( _
                                ConvertTypeCounter( _
                                    source.AuthCounter.PrintCounterList(intIndex), Nothing))
                        Next
                        '-- ScanFaxCounter --
                        .ScanFaxCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Scan and fax counters are converted in the same way.
                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add( _
                                ConvertTypeCounter( _
                                    source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next
                        '-- SizeCounter --
                        .TotalSizeCounterList = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, which carries SizeCode
                        ' instead of CounterType.
                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add( _
                                ConvertSizeCounter( _
                                    source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next
                    End With
                End If
                '-- UserReferLevel --
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' ConvertAuthUserSetting does not copy the refer-level values, so they are
                    ' copied here onto the settings object built at the start of this method.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                '-- ReferGroupSetting --
                Dim intReferGroupID As Integer
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty groups are appended, numbered "1" through "20" as strings; only
                    ' ReferGroupNo is set, and nothing is taken from the source's refer groups.
                    For intReferGroupID = 1 To 20
                        Dim item As DataObjectV55.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        item = New DataObjectV55.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        item.ReferGroupNo = intReferGroupID.ToString
                        .ReferGroupList.Add(item)
                    Next intReferGroupID
                End With
                ' The V521 and V55 EditFlag enums are separate types, so the value is mapped
                ' through CCommon.GetEditFlag rather than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' The counter-clear request is carried over as-is.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            ' This is the same object as the dest argument when one was supplied.
            Return dest
        End Function

        ''' <summary>
        ''' 移送元DOの値を移送先DOにコピーする(デバイス種別によって個数が異なる場合の対応)
        ''' </summary>
        ''' <param name="source">変換元DO</param>
        ''' <param name="dest">変換先DO</param>
        ''' <param name="oAppOption">オプションライセンス</param>
        ''' <param name="IsMonochrome">設定を行うコレクション(CUserInfoCollection)を白黒とするフラグ</param>
        ''' <returns>変換先DO </returns>
        ''' <remarks>実行と同時に移送元DOの値が移送先DOにコピーされる。
        ''' 移送先DOの領域が確保されていない場合は領域が確保されDefault値が設定される。</remarks>

        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting, _
                                              ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, _
                                              ByVal oAppOption As CAppOption, _
                                              ByVal IsMonochrome As Boolean) As DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting
            ' Because dest is ByRef, a caller passing a variable receives the new object in it;
            ' ConvertItem passes Nothing, so only the return value matters there. source is
            ' dereferenced without a check, so it must not be Nothing.
            If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting()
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
                .SynchronizedTrack = source.SynchronizedTrack

                ' The values are written into dest's existing FunctionLimit object, which is not
                ' created here.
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
                    ' For a colour target, the three copy and print settings keep their source
                    ' values.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        'EnableCopy2
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        'EnablePrint2
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        'EnablePrintSend2
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    ' The scan and fax settings are copied unchanged, whatever the value of
                    ' IsMonochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                '-- TotalPrint--
                With .TotalPrint
                    ' Each nested limit block below is written into dest's existing sub-object,
                    ' and every source sub-object must be non-Nothing.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                '-- BwPrint--
                With .BwPrint
                    ' The black-and-white print limit copies its on flag, print permission and
                    ' limit value.
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                '-- ColorPrint--
                With .ColorPrint
                    ' The colour print limit is copied without regard to IsMonochrome.
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                '-- ColorSend--
                With .ColorSend
                    ' Only the send permission is carried for colour sending.
                    .IsSend = source.ColorSend.IsSend
                End With
                '-- BoxNumberLimit--
                With .BoxNumberLimit
                    ' Both pairs of box-limit fields are copied, including IsLimitOn/Limit and
                    ' LimitOn/LimitValue.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            ' This is the same object that dest now refers to.
            Return dest
        End Function

        ''' <summary>
        ''' 移送元DOの値を移送先DOにコピーする
        ''' </summary>
        ''' <param name="source">変換元DO</param>
        ''' <param name="dest">変換先DO</param>
        ''' <returns>変換先DO </returns>
        ''' <remarks>実行と同時に移送元DOの値が移送先DOにコピーされる。
        ''' 移送先DOの領域が確保されていない場合は領域が確保されDefault値が設定される。</remarks>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter, _
                                                      ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
            ' The method follows the same allocate-if-Nothing pattern as ConvertAuthUserSetting;
            ' source must not be Nothing, and only the type and count are carried.
            If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 移送元DOの値を移送先DOにコピーする
        ''' </summary>
        ''' <param name="source">変換元DO</param>
        ''' <param name="dest">変換先DO</param>
        ''' <returns>変換先DO </returns>
        ''' <remarks>実行と同時に移送元DOの値が移送先DOにコピーされる。
        ''' 移送先DOの領域が確保されていない場合は領域が確保されDefault値が設定される。</remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter, _
                                                      ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
            ' When dest is Nothing, a new size counter is allocated; source must not be Nothing,
            ' and only the size code and count are copied.
            If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
