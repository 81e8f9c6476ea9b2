' Converts v52 user authentication records into v611 records, covering the per-user settings, card
' authentication data and usage counters. CreateCollection builds a new v611 list with one new
' item per source entry. MoveCollection overwrites existing v611 entries in place, and only
' entries flagged Deleted or Modified. Both paths go through ConvertItem, which hands the settings
' to ConvertAuthUserSetting and each counter to ConvertTypeCounter or ConvertSizeCounter.
' IsMonochrome is passed down the chain and only changes how the colour-related function limits
' are mapped; oAppOption is passed along but none of these methods reads it.
Option Strict On

Imports v52Enum = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine
Imports v611Enum = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine

Namespace V52toV611.UserAuth
''' <summary>
''' All members are Shared and the class keeps no state, so calls need no instance and can come in
''' any order.
''' </summary>
Public Class CUser

#Region "Public Functions"
    ''' <summary>
    ''' CUserInfoの生成
    ''' </summary>
    ''' <param name="sourceList">変換元CUserInfoCollection</param>
    ''' <param name="oAppOption">アプリ能力</param>
    ''' <returns>CUserInfoCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CUserInfoCollection, _
                                               ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                               ByVal IsMonochrome As Boolean) As DataObjectV611.Device.UserAuth.CUserInfoCollection
        ' Each source entry gives one v611 item, so the result has the same count and order as
        ' sourceList. A null entry stays a null entry, because ConvertItem returns Nothing for it.
        Dim destList As New DataObjectV611.Device.UserAuth.CUserInfoCollection
        For Each v52Source As DataObjectV52.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as the target makes ConvertItem create a new CUserInfo for each
            ' entry.
            destList.Add(ConvertItem(v52Source, Nothing, oAppOption, IsMonochrome))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' 指定したスタートインデックス以降に入っているv52.CUserInfoをV61のリストにセットする
    ''' </summary>
    ''' <param name="sourceList">v52.CUserInfoCollection</param>
    ''' <param name="destList">v61.CUserInfoCollectionを設定する場所</param>
    ''' <param name="intStartIndex">セットするリストの開始インデックス</param>
    ''' <returns>成功したデータの数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DataObjectV611.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                          ByVal IsMonochrome As Boolean _
                                          ) As Integer

        Dim intLoop As Integer
        Dim intTarget As Integer
        ' EditTarget collects the destination indexes that may be overwritten. It stays Nothing
        ' until the first match.
        Dim EditTarget() As Integer = Nothing
        intTarget = 0
        Dim intSuccessCount As Integer = 0

        Dim srcItem As DataObjectV52.Device.UserAuth.CUserInfo
        With destList
            ' Nothing is converted and 0 is returned unless the start index lies within the
            ' destination list.
            If intStartIndex < .Count Then
                ' Example: destList has 5 entries, intStartIndex is 1, entry 1 is Modified and
                ' entry 3 is Deleted. This gives EditTarget = {1, 3} and intTarget = 2. Entry 0 is
                ' never considered.
                For intLoop = intStartIndex To .Count - 1
                    Select Case destList(intLoop).EditFlag
                        Case v611Enum.EEditFlag.Deleted, v611Enum.EEditFlag.Modified ' 削除、変更データ
                            ' ReDim Preserve grows the array by one slot per match and keeps the
                            ' earlier indexes. intTarget is both the next free slot and the
                            ' running total.
                            ReDim Preserve EditTarget(intTarget)
                            EditTarget(intTarget) = intLoop
                            intTarget += 1
                        Case Else

                    End Select
                Next
                ' If no Deleted or Modified slot was found, sourceList is not read at all and 0 is
                ' returned.
                If intTarget > 0 Then
                    ' Source items flagged Status, Pause or Cancel are paired with the collected
                    ' slots by position. The first goes into EditTarget(0) and the second into
                    ' EditTarget(1). Once the intTarget slots are used up, the move stops.
                    For Each srcItem In sourceList
                        ' The case matches only source items whose v52 EditFlag is Registered.
                        ' Items with any other flag are skipped and use up no slot.
                        Select Case srcItem.EditFlag
                            Case v52Enum.EEditFlag.Registered, v52Enum.EEditFlag.Registered, v52Enum.EEditFlag.Registered
                                If intSuccessCount >= intTarget Then Exit For
                                ' ConvertItem writes into the existing destination object, so its
                                ' return value is not needed. The entry keeps its position in
                                ' destList but receives a new AuthUserSetting and the converted
                                ' edit flag.
                                ConvertItem(srcItem, destList(EditTarget(intSuccessCount)), oAppOption, IsMonochrome)
                                intSuccessCount += 1
                        End Select
                    Next
                End If
            End If
        End With

        ' The count is at most intTarget. It is smaller when there are fewer Registered source
        ' items than free slots; for example, 2 slots and 1 Registered item return 1.
        Return intSuccessCount
    End Function

    ''' <summary>
    ''' v52_CUserInfo -> v61_CUserInfo
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <param name="oAppOption">アプリ能力</param> 
    ''' <returns>変換先データ(v61_CUserInfo)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DataObjectV611.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                       ByVal IsMonochrome As Boolean _
                                       ) As DataObjectV611.Device.UserAuth.CUserInfo

        ' A null source returns Nothing and leaves any dest that was passed in untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        ' When a dest is supplied, as MoveCollection does, fields are overwritten in place. Fields
        ' not set below keep their old values.
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.UserAuth.CUserInfo
        End If

        With dest
            ' Passing Nothing makes ConvertAuthUserSetting build a new settings object, so any
            ' AuthUserSetting already on dest is replaced, not updated. source.AuthUserSetting is
            ' read without a null check and must exist.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

            If (source.UserAuthData IsNot Nothing) Then
                With .UserAuthData

                    ' Card data is copied only when the source method equals "CardAuth". For any
                    ' other method, dest's UserAuthData is left as it was.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' CardAuthData is set here, after the settings object has been rebuilt.
                        ' Card data is therefore carried over only for card users, and the earlier
                        ' rebuild cannot discard it.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            If source.AuthCounter IsNot Nothing Then

                ' A new counter object replaces any existing one. When the source has no counters,
                ' dest keeps whatever AuthCounter it already had.
                .AuthCounter = New DataObjectV611.Device.UserAuth.Parameter.CAuthCounter

                With .AuthCounter

                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim intI As Integer = 0

                    ' Each of the five lists is rebuilt from empty and filled in source order, one
                    ' converted counter per source counter. The source lists must not be null,
                    ' because their count is read directly.
                    .TotalCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intI = 0 To source.AuthCounter.TotalCounterList.count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intI), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intI = 0 To source.AuthCounter.CopyCounterList.count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intI), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intI = 0 To source.AuthCounter.PrintCounterList.count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intI), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intI = 0 To source.AuthCounter.ScanFaxCounterList.count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intI), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV611.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intI = 0 To source.AuthCounter.TotalSizeCounterList.count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intI), Nothing))
                    Next

                End With
            End If

            ' ConvertAuthUserSetting does not touch ReferLicence, so the refer level and its
            ' enable flag are copied here onto the new settings object.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                'M2-1860：権限台帳読込みで実行すると権限にチェックが入っていない
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim i As Integer
                ' Groups 1 to 20 are appended with only their number set as text, for example "7".
                ' Nothing is taken from the source's group settings, so every converted user gets
                ' the same 20 group entries.
                For i = 1 To 20
                    Dim aUserReferLicenceGroup As New DataObjectV611.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    aUserReferLicenceGroup.ReferGroupNo = i.ToString
                    .ReferGroupList.Add(aUserReferLicenceGroup)
                Next
            End With

            ' The v52 edit flag is turned into a v611 value by CCommon.GetEditFlag, not copied
            ' directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        ' When a dest was given, that same object is returned.
        Return dest
    End Function

    ''' <summary>
    ''' v52_CAuthUserSetting -> v611_CAuthUserSetting
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <param name="oAppOption">アプリ能力</param> 
    ''' <returns>変換先データ(v611_CAuthUserSetting)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                  ByVal IsMonochrome As Boolean _
                                                  ) As DataObjectV611.Device.UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef, so a caller variable that holds Nothing receives the new object as well.
        ' source is read without a null check and must not be Nothing.
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.UserAuth.Parameter.CAuthUserSetting
        End If
        'M2-1860：権限台帳読込みで実行すると権限にチェックが入っていない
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
            ' The nested setting objects on dest are written into, not replaced, so they must
            ' already exist on the target.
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


                ' On colour devices the three colour-sensitive limits pass through unchanged. On
                ' monochrome devices the value "BlackOnly" becomes "All"; for example, EnableCopy2
                ' "BlackOnly" becomes "All", while any other value is copied as is.
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If

                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If

                    If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If

                ' The scan and fax-send limits are copied unchanged whatever IsMonochrome is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With

            ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
            ' independently; no consistency between them is enforced here.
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
    ''' v52_CTypeCounter -> v611_CTypeCounter
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換先データ(v611_CTypeCounter)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter _
                                              ) As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
        ' A missing dest is created and, because dest is ByRef, handed back through the argument.
        ' source must not be Nothing.
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' v52_CSizeCounter -> v611_CSizeCounter
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換先データ(v611_CSizeCounter)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter _
                                              ) As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
        ' The size code and count are copied into dest, which is created when absent. ConvertItem
        ' always passes Nothing here, so each list entry is a new object.
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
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
