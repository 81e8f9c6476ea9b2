' Converts user-authentication records from the V53 data model into the V55 model.
' CreateCollection builds a new V55 collection with one converted item per source. MoveCollection
' instead writes sources into existing destination items that are flagged as appended or modified,
' and reports how many it filled. Both go through ConvertItem, which hands the settings to
' ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter.
' IsMonochrome is passed from the collection methods down to ConvertAuthUserSetting, where it
' changes how the print and copy colour permissions are mapped. Each converter creates its
' destination object when given Nothing and returns the object it filled.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports psaUserAuth_V55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV55.Common

Namespace V53toV55.UserAuth

    ''' <summary>
    ''' 変換処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' 全変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection
            ' The result has the same count and order as sourceList, because every source is
            ' added, whatever its EditFlag.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo In sourceList
                ' Nothing is passed as dest, so ConvertItem allocates a fresh V55 item. A Nothing
                ' entry in sourceList makes ConvertItem return Nothing, and that Nothing is added
                ' as an element.
                destList.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' 一部変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">変換先リスト</param>
        ''' <param name="intStartIndex">変換先がセットされているインデックス</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>変換したソースの数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, _
                                    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer

            ' Converts sources into existing destination items instead of adding new ones. Nothing
            ' is done unless intStartIndex is at or below the last index of destList. For example,
            ' with Count 5, a start of 4 proceeds but a start of 5 returns 0.
            Dim intIndex As Integer
            ' oEnableIndexes holds the destination positions that may be overwritten.
            ' intEnableIndex is both the next free array slot and the number of positions found.
            Dim oEnableIndexes As Integer() = Nothing
            Dim intEnableIndex As Integer = 0
            ' intSourceIndex counts converted sources. It is also the next slot to fill and the
            ' return value.
            Dim intSourceIndex As Integer = 0

            Dim oSource As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
            ' oDest refers to the same collection object as destList, so ConvertItem changes the
            ' caller's items in place. No item is added or removed.
            Dim oDest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection = destList

            '元々のリスト数-1 以下なら進む(*-1は指数なのでCount = 1から0始まり)
            If intStartIndex <= (oDest.Count - 1) Then

                '適用用配列を作成
                For intIndex = intStartIndex To (oDest.Count - 1)
                    ' Only destination items marked Appended or Modified become targets. Every
                    ' other flag skips the item through Continue For.
                    Select Case oDest(intIndex).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended

                        Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified

                        Case Else
                            Continue For
                    End Select

                    ' The array grows by one element for each match, so its length always equals
                    ' intEnableIndex. Example: with Count 6, start 2 and flags Appended, other,
                    ' Modified, Appended at positions 2 to 5, the array ends as {2, 4, 5}.
                    ReDim Preserve oEnableIndexes(intEnableIndex)
                    oEnableIndexes(intEnableIndex) = intIndex
                    intEnableIndex += 1
                Next

                ' 適用できる項目があったとき
                If intEnableIndex > 0 Then

                    '適用項目にデータをセット
                    For Each oSource In sourceList
                        ' Only V53 sources flagged Registered or Modified are consumed. Sources
                        ' with any other flag are skipped and do not use up a target slot.
                        Select Case oSource.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered _
                                , DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered _
                                , DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Sources are paired with target slots in order, so the Nth
                                ' qualifying source fills the Nth Add or Edit slot; qualifying
                                ' sources beyond the slots are left.
                                If intSourceIndex >= intEnableIndex Then Exit For
                                ' The existing destination item is passed in, so its fields are
                                ' overwritten rather than replaced. With the targets {2, 4, 5} and
                                ' four qualifying sources, the first three go to positions 2, 4
                                ' and 5, and the fourth ends the loop.
                                ConvertItem(oSource, oDest(oEnableIndexes(intSourceIndex)), oAppOption, IsMonochrome)
                                intSourceIndex += 1 ' 次のソースを適用対象へ
                            Case Else
                                '変換対象外
                        End Select
                    Next
                End If
            End If

            oDest = Nothing

            ' The count is 0 when the start index is past the end, when no target is flagged, or
            ' when no source qualifies. It never exceeds the number of target slots.
            Return (intSourceIndex)

        End Function

        ''' <summary>
        ''' UserInfo変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, _
            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo
            Dim i As Integer
            Dim spail As Integer

            ' A missing source gives Nothing rather than an empty item. Any dest passed in is then
            ' left untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When a dest is supplied, as from MoveCollection, its existing sub-objects are reused
            ' unless one of the steps below replaces them.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo()
            End If

            Dim om As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo = dest
            With om
                ' Nothing is passed as dest, so a new settings object always replaces the
                ' destination's AuthUserSetting, even when an existing item is being updated.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                ' UserAuthData is updated only for card authentication. For any other method, or
                ' when the source has no UserAuthData, the destination's current UserAuthData is
                ' kept. The destination's UserAuthData must already exist, because it is written
                ' through With.
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' The card data is copied onto the settings object created just above.
                            ' It must therefore come after the ConvertAuthUserSetting call, or it
                            ' would be overwritten.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If

                    End With
                End If

                ' If the source has no counters, the destination keeps whatever AuthCounter it
                ' already had. Otherwise a new AuthCounter is built, so old counter entries never
                ' remain.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthCounter()

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        ' Each of the five counter lists is rebuilt from scratch with one
                        ' converted entry per source entry, in the same order. A source list that
                        ' is Nothing would fail here.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' 閲覧権限グループに対するグループの有効/無効設定を追加 ***STR
                Dim oNewDest As psaUserAuth_V55.CUserReferLicenceGroup

                ' 閲覧権限設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the refer level and its enable switch are carried over from the source
                    ' refer-licence settings.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty group entries are appended every time, numbered "1" to "20" as
                    ' strings. Nothing about groups is read from the source, so each entry keeps
                    ' the default values of a new CUserReferLicenceGroup apart from its number.
                    For spail = 1 To 20

                        oNewDest = New psaUserAuth_V55.CUserReferLicenceGroup()
                        ' ReferGroupNo is a string, so the loop counter is converted. For example,
                        ' 7 becomes "7".
                        oNewDest.ReferGroupNo = spail.ToString()

                        .ReferGroupList.Add(oNewDest)

                    Next
                End With

                ' 閲覧権限設定 *** EDN

                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV55.Common.CCommon.GetEditFlag(source.EditFlag)
                ' The V53 edit state is translated by CCommon.GetEditFlag. This is the flag that
                ' MoveCollection checks on sources, read here from the source item.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' AuthUserSetting変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so a caller that passes a variable set to Nothing gets the new object
            ' back in that variable as well as in the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest

                ' source must not be Nothing, because its members are read directly. The dest
                ' sub-objects used below (TotalPrint, BwPrint, ColorPrint, ColorSend,
                ' FunctionLimit, BoxNumberLimit) must already exist on dest, because they are
                ' written through With and never created here.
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
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint 'v3.1
                    .IsEnableScan = source.FunctionLimit.IsEnableScan 'v3.1
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend 'v3.1
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy 'v3.1
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend 'v3.1
                    .IsEnableBox = source.FunctionLimit.IsEnableBox 'v3.1
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput 'v3.2

                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb 'v3.2[bizHubユーザー認証]無線自動追加機能
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice 'v3.2[bizHubユーザー認証]無線自動追加機能

                    '追加機能(v4.0)
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                    ' On colour devices the three colour permissions are copied unchanged. On
                    ' monochrome devices only the value "BlackOnly" is widened to "All", and any
                    ' other value passes through. For example, a BlackOnly copy permission becomes
                    ' All, while a disabled one stays disabled.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2 'v3.4
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2 'v3.4
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2 'v3.4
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

                    ' Scan and fax send permissions are copied as they are, whatever the value of
                    ' IsMonochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2 'v3.4
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2 'v3.4

                End With 'v3.1

                ' Both pairs of limit fields are copied, so the destination matches the source in
                ' each of the four values.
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
        ''' TypeCounter変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter

            ' ConvertItem always passes Nothing, so a new counter entry is created for each source
            ' entry.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Only the counter type and its count are carried over. source must not be
                ' Nothing.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' SizeCounter変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter

            ' This follows the same pattern as ConvertTypeCounter: a new entry is created when
            ' dest is Nothing, and a supplied dest is filled in place.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' The paper size code and its count are copied unchanged.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
