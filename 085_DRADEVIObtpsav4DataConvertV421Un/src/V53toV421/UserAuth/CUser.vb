' Converts user-authentication user records from the V53 object model to V421. CreateCollection
' builds a new list from every source user through ConvertItem, while MoveCollection overwrites
' selected existing entries of destList in place, pairing edited sources with edited destinations
' by position. ConvertItem first rebuilds the user setting through ConvertAuthUserSetting, then
' writes card data, counters, refer-level settings and refer groups onto the result, so those
' later steps depend on the setting produced first. ConvertAuthUserSetting turns the V53 string
' function limits into V421 booleans and switches on every colour and monochrome permission.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter

Namespace V53toV421.UserAuth
''' <summary>
''' convert data for ｊobス種ユーザー認証ユーザー情報クラス
''' </summary>
''' <remarks></remarks>
Public Class CUser


#Region "public method"

    ''' <summary>
    ''' createユーザー情報クラス
    ''' </summary>
    ''' <param name="sourceList">convertedユーザー情報クラス</param>
    ''' <param name="oAppOption">AppOptionクラス</param>
    ''' <returns>converted data:ユーザー情報クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV421.Device.UserAuth.CUserInfoCollection

        Dim destList As New DataObjectV421.Device.UserAuth.CUserInfoCollection

        For Each oSource As DataObjectV53.Device.UserAuth.CUserInfo In sourceList
            ' Each source user becomes a new V421 object because dest is Nothing, and source order
            ' is kept; a Nothing entry in sourceList makes ConvertItem return Nothing, which is
            ' what gets added.
            destList.Add(ConvertItem(oSource, Nothing, oAppOption))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' move ユーザー情報クラス
    ''' </summary>
    ''' <param name="sourceList">source:ユーザー情報クラス</param>
    ''' <param name="destList">dest:ユーザー情報クラス</param>
    ''' <param name="intStartIndex">「目的のユーザー一覧」listの開始index</param>
    ''' <param name="oAppOption">AppOptionクラス</param>
    ''' <returns>converted data:ユーザー情報クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                   ByRef destList As DataObjectV421.Device.UserAuth.CUserInfoCollection, _
                                   ByVal intStartIndex As Integer, _
                                   ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        ' intMoveCount is the number of destination slots found, and intResultCount counts the
        ' slots already filled and becomes the return value.
        Dim i, intMoveCount As Integer
        ' arrDestIndex holds the destList indices eligible for overwrite. It stays Nothing until
        ' the first match and then grows one element per match through ReDim Preserve.
        Dim arrDestIndex() As Integer = Nothing

        intMoveCount = 0
        Dim intResultCount As Integer = 0
        With destList
            ' The overwrite only runs when intStartIndex is below Count; otherwise nothing in
            ' destList changes and 0 is returned.
            If intStartIndex < .Count Then
                'ユーザー認証の「目的のユーザー一覧」list内にDelete_Noneがあればその情報を取得する
                For i = intStartIndex To .Count - 1
                    ' Only destinations flagged Registered or Modified in the V421 enum become
                    ' slots, collected in ascending order, so the first qualifying source lands at
                    ' the lowest index. For example, intStartIndex 1 and flags at 1 to 4 of
                    ' Modified, other, Registered, Modified give arrDestIndex {1, 3, 4} and
                    ' intMoveCount 3.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve arrDestIndex(intMoveCount)
                            arrDestIndex(intMoveCount) = i
                            intMoveCount = intMoveCount + 1
                    End Select
                Next

                ' Without at least one eligible destination, sourceList is not read at all and 0
                ' is returned.
                If intMoveCount > 0 Then

                    'ソースlistの情報をdest「目的のユーザー一覧」listに上書きする
                    For Each oSource As DataObjectV53.Device.UserAuth.CUserInfo In sourceList
                        ' Source selection uses the V53 enum and accepts Registered, Appended or
                        ' Modified, a wider set than the destination test above. Items with any
                        ' other flag are skipped and use up no slot.
                        Select Case oSource.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Each qualifying source item takes the next collected slot, and
                                ' once every slot is filled the loop stops, so further None, Insert
                                ' or Update items are not moved. For example, 3 slots and 2 such sources
                                ' overwrite the first two slots and leave the third unchanged.
                                If intResultCount >= intMoveCount Then Exit For
                                ' ConvertItem writes into the existing destination object, so the
                                ' list keeps the same reference and the return value is not
                                ' needed.
                                ConvertItem(oSource, .Item(arrDestIndex(intResultCount)), oAppOption)
                                intResultCount = intResultCount + 1
                        End Select
                    Next
                End If
            End If
        End With
        ' The result is the number of slots actually overwritten, from 0 up to intMoveCount, not
        ' the number of slots found.
        Return intResultCount
    End Function

    ''' <summary>
    ''' convertユーザー情報
    ''' </summary>
    ''' <param name="source">converted data(ユーザー情報)</param>
    ''' <param name="dest">convert data(ユーザー情報)</param>
    ''' <param name="oAppOption">AppOptionクラス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DataObjectV421.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV421.Device.UserAuth.CUserInfo

        ' A Nothing source converts to Nothing and leaves dest untouched; otherwise a Nothing dest
        ' is replaced by a new user object.
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.CUserInfo

        With dest
            ' Passing Nothing makes ConvertAuthUserSetting build a new setting, so any
            ' AuthUserSetting on a reused dest is replaced. The card, refer-level and refer-group
            ' writes below must come after this line, or they would land on the discarded object.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Card fields are copied only when the V53 method equals "CardAuth". For any
                    ' other method, dest's UserAuthData is left as it was. It is written into
                    ' rather than replaced, so dest must already hold one.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' The card data goes onto the setting rebuilt at the top of this method,
                        ' and it is copied only for card-authenticated users.
                        ' ConvertAuthUserSetting does not carry it over.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If
            ' Without a source counter, dest.AuthCounter is left untouched. Otherwise a new
            ' counter replaces it, and each of the five lists is rebuilt from empty with one new
            ' converted element per source element, in the same order. Every source list must be
            ' non-Nothing because its Count is read.
            If Not source.AuthCounter Is Nothing Then
                .AuthCounter = New DataObjectV421.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter

                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0

                    .TotalCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add( _
                            ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add( _
                            ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add( _
                            ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add( _
                            ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV421.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add( _
                            ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With
            End If

            ' The refer-level values are written into the new setting from the top of the method,
            ' so ReferLicence and ReferLevelSetting must exist on both the source setting and the
            ' new one.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim oGroup As DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup

                Dim i As Integer
                ' Adds exactly 20 refer groups numbered "1" to "20" as strings, with no other
                ' fields set. Nothing from the source's refer groups is carried over, so every
                ' converted user gets the same group list, appended to whatever ReferGroupList the
                ' new setting starts with.
                For i = 1 To 20
                    oGroup = New DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    oGroup.ReferGroupNo = i.ToString
                    .ReferGroupList.Add(oGroup)
                Next

            End With
            ' The edit flag is translated between enum versions by CCommon.GetEditFlag. Because it
            ' comes from the source, an item overwritten by MoveCollection takes on the source's
            ' flag.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' <summary>
    ''' convertユーザー設定情報
    ''' </summary>
    ''' <param name="source">converted data(ユーザー設定情報)</param>
    ''' <param name="dest">convert data(ユーザー設定情報)</param>
    ''' <param name="oAppOption">AppOptionクラス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting

        ' source and every nested part read below must be non-Nothing. Nested parts of dest such
        ' as TotalPrint and FunctionLimit are written into, not created, so a new dest must
        ' already hold them. dest is ByRef, so a caller's variable passed as Nothing also receives
        ' the new object.
        If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting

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

            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' BwPrint.IsPrint, ColorPrint.IsPrint and ColorSend.IsSend copied here are all set
                ' to True inside the function-limit block below, so these copies do not reach the
                ' result.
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
                ' The print, print-send, copy, scan and fax-send flags copied just above are
                ' replaced by values derived from the V53 strings. Only the exact string "Off"
                ' disables a function; any other value, including an empty or Nothing one, enables
                ' it. For example, EnableCopy2 "BlackOnly" gives IsEnableCopy True.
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
                    ' Colour send, colour print and monochrome print are forced on whatever the
                    ' source values or string limits are. Track conversion in CTrack instead
                    ' derives them from "All" and "BlackOnly".
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                End With
            End With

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
    ''' convert回数
    ''' </summary>
    ''' <param name="source">converted data(回数)</param>
    ''' <param name="dest">convert data(回数)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
        ' Copies the counter type and count into dest, creating it when Nothing. Every caller here
        ' passes Nothing, so each call yields a new object.
        If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' convertサイズ別回数
    ''' </summary>
    ''' <param name="source">converted data(サイズ別回数)</param>
    ''' <param name="dest">convert data(サイズ別回数)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
        ' Copies the size code and count into dest, creating it when Nothing. As with
        ' ConvertTypeCounter, callers pass Nothing and use the returned new object.
        If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

#End Region
End Class

End Namespace
