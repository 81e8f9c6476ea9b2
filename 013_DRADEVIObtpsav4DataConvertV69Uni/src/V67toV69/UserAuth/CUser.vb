' Converts V67 user authentication records into their V69 form. It can either build a new V69
' collection or overwrite selected entries of an existing one. CreateCollection and MoveCollection
' both send each user through ConvertItem. ConvertItem builds the user's settings with
' ConvertAuthUserSetting, copies card data, and rebuilds the counter lists through
' ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed from the collection
' methods down to the setting conversion, where it changes how colour-related permissions are
' carried over. Each converter fills an existing destination or creates one when given Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common


Namespace V67toV69.UserAuth
Public Class CUser


    ''' <summary>
    ''' Builds a fresh V69 collection in source order, passing Nothing as the destination so each
    ''' entry is a new object. An empty source gives an empty collection. A Nothing entry in the
    ''' source adds Nothing, because ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV67.Device.UserAuth.CUserInfoCollection, _
                                                    ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                    ByVal IsMonochrome As Boolean) As DataObjectV69.Device.UserAuth.CUserInfoCollection
        Dim dest As New CUserInfoCollection()
        For Each vSource As DataObjectV67.Device.UserAuth.CUserInfo In sourceList
            dest.Add(ConvertItem(vSource, Nothing, oAppOption, IsMonochrome))
        Next vSource
        Return dest
    End Function

    ''' <summary>
    ''' Updates existing V69 users in place instead of appending, and returns how many were
    ''' converted. First it records the positions, from intStartIndex on, of destination items
    ''' flagged Modified or Registered. Then it pairs those positions, in order, with source items
    ''' that carry the same flags. For example, destination flags Modified, other, Registered from
    ''' the start index give slots start and start+2. A source of Registered, other, Modified,
    ''' Modified then writes the first two qualifying items into those slots and stops at the third,
    ''' returning 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV67.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, _
                                                  ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                  ByVal IsMonochrome As Boolean) As Integer
        Dim intCount As Integer = 0, intIndexCount As Integer = 0
        Dim arrInt As Integer() = Nothing
        With destList
            ' Nothing is moved unless intStartIndex is at or below the last index. Otherwise the result
            ' is 0; for example, Count 5 with start 5 returns 0.
            If intStartIndex <= .Count - 1 Then
                For intLoop As Integer = intStartIndex To .Count - 1
                    Select Case .Item(intLoop).EditFlag
                        Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The slot array grows by one per match, so after the scan arrInt
                            ' holds exactly intCount indices in ascending order.
                            ReDim Preserve arrInt(intCount)
                            arrInt(intCount) = intLoop
                            intCount += 1
                        Case Else
                            'Do Nothing
                    End Select
                Next intLoop

                If intCount > 0 Then
                    ' Each qualifying source item takes the next collected slot, and qualifying
                    ' source items beyond the last slot are not written. Items with any other flag are
                    ' skipped and use no slot.
                    For Each vSource As DataObjectV67.Device.UserAuth.CUserInfo In sourceList
                        Select Case vSource.EditFlag
                            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                                If intIndexCount >= intCount Then Exit For
                                ' ConvertItem receives the existing destination object, so the
                                ' item keeps its index and is filled in place rather than
                                ' replaced; the return value is not needed here.
                                ConvertItem(vSource, .Item(arrInt(intIndexCount)), oAppOption, IsMonochrome)
                                intIndexCount += 1
                            Case Else
                                'Do nothing
                        End Select
                    Next vSource
                End If
            Else
                'Do Nothing
            End If
        End With
        Return intIndexCount
    End Function

    ''' <summary>
    ''' Converts one user, filling dest when one is supplied or a new CUserInfo otherwise, and
    ''' returns that object. A Nothing source returns Nothing and leaves dest untouched.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, _
                                                    ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                    ByVal IsMonochrome As Boolean) As CUserInfo
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New CUserInfo()

        With dest
            ' The destination's setting is replaced by a freshly built one, since Nothing is
            ' passed as its target. Any later step that writes into AuthUserSetting must run after
            ' this line, or its values would be discarded.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

            If (Not source.UserAuthData Is Nothing) Then
                Dim vAuthData As CUserAuthData = .UserAuthData
                ' Only card authentication data is copied. For any other method, the destination's
                ' existing UserAuthData, including its method, is left as it was.
                If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                    ''カード認証のとき
                    vAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                    vAuthData.AuthNo = source.UserAuthData.AuthNo
                    vAuthData.AuthDataSize = source.UserAuthData.AuthDataSize
                    vAuthData.AuthData = source.UserAuthData.AuthData
                    vAuthData.CardType = source.UserAuthData.CardType
                    ' The card data goes onto the setting created at the top of this method, not
                    ' into UserAuthData.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                End If

            End If

            If (Not source.AuthCounter Is Nothing) Then
                ' A new counter object is created each time, so counters already on a reused
                ' destination are discarded rather than merged.
                dest.AuthCounter = New CAuthCounter()

                With dest.AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    ' Total Counter List
                    Dim intLoop = 0
                    .TotalCounterList = New CTypeCounterCollection()
                    ' Each counter list is rebuilt element by element through ConvertTypeCounter
                    ' with a Nothing target. The V69 lists therefore hold new objects in source
                    ' order, and an empty source list yields an empty list.
                    For intLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoop), Nothing))
                    Next intLoop

                    ' Copy Counter List
                    .CopyCounterList = New CTypeCounterCollection()
                    For intLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoop), Nothing))
                    Next intLoop

                    ' Print Counter List
                    .PrintCounterList = New CTypeCounterCollection()
                    For intLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoop), Nothing))
                    Next intLoop

                    ' Scan Fax Counter List
                    .ScanFaxCounterList = New CTypeCounterCollection()
                    For intLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoop), Nothing))
                    Next intLoop

                    ' Total Size Counter List
                    .TotalSizeCounterList = New CSizeCounterCollection()
                    For intLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        ' Size counters go through ConvertSizeCounter, which copies the size code
                        ' and count.
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoop), Nothing))
                    Next intLoop
                End With

                ' The refer level settings are copied only when the source has an AuthCounter,
                ' because this block sits inside that check.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With


                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    'V69.0より前ではグループ情報を持っていないため、各グループのライセンスをOFFに設定する。
                    For intLoop As Integer = 1 To 20
                        Dim group As New CUserReferLicenceGroup
                        group.ReferGroupNo = intLoop.ToString()
                        .ReferGroupList.Add(group)
                    Next intLoop
                End With
            End If

            '編集フラグ
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            '内部カウンタクリア
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the V67 user setting field by field into dest, creating dest when it is Nothing.
    ''' Because dest is ByRef, the caller's variable also receives the new object. The source and
    ''' each of its nested groups are read without checks, so none of them may be Nothing.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting( _
        ByVal source As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByRef dest As Parameter.CAuthUserSetting, _
                                                    ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                    ByVal IsMonochrome As Boolean) _
                                    As Parameter.CAuthUserSetting
        If dest Is Nothing Then dest = New Parameter.CAuthUserSetting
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

            'Total Print
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'B&W Print
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'Color Print
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'Color Send
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            'Function Limit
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
                ' On colour devices the three colour-sensitive permissions are copied unchanged.
                ' On monochrome devices a value of "BlackOnly" is widened to "All" and any other
                ' value is copied. For example, EnableCopy2 "BlackOnly" becomes "All" on a
                ' monochrome device but stays "BlackOnly" on a colour one.
                If Not IsMonochrome Then
                    'フルカラー機にて、変換時
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    '白黒機にて、変換時
                    If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If

                    If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If

                    If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If
                ' Scan and fax-send permissions are copied the same way whatever the device type.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
            'Box Number Limit
            With .BoxNumberLimit
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                ' either form in the V69 object matches the source.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies a counter's type and count into dest, creating dest when it is Nothing. Because dest
    ''' is ByRef, the caller's variable ends up referring to the returned object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As Parameter.CTypeCounter) _
                                            As Parameter.CTypeCounter
        If dest Is Nothing Then dest = New Parameter.CTypeCounter
        With dest
            ' Value
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, but keyed by size code instead of counter type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As Parameter.CSizeCounter) _
                                            As Parameter.CSizeCounter
        If dest Is Nothing Then dest = New Parameter.CSizeCounter
        With dest
            ' Value
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
