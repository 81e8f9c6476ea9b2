' Converts user-authentication records from the DataObjectV66s model into the DataObjectV612
' model. CreateCollection builds a new target list by running every source item through
' ConvertItem. MoveCollection writes converted source items over selected existing target items in
' place. ConvertItem hands the settings part to ConvertAuthUserSetting and the counter lists to
' ConvertTypeCounter and ConvertSizeCounter, each of which creates a target object when given
' Nothing. The IsMonochrome flag travels down to ConvertAuthUserSetting, where it rewrites
' black-only function limits.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V66stoV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter

Namespace V66stoV612.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Each source item becomes a new target object, because ConvertItem gets Nothing as its
        ''' destination. Items are added in source enumeration order, and a Nothing source item is
        ''' turned into Nothing before it reaches Add.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV66s.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CUserInfoCollection
            Dim destList As New CUserInfoCollection

            For Each sourceItem As DataObjectV66s.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Overwrites existing target items instead of adding new ones, and returns how many it
        ''' wrote. It first records the indexes of target items flagged Appended or Modified, from
        ''' intStartIndex to the end. Example: with intStartIndex 2 and target flags Modified,
        ''' Registered, Appended at indexes 2 to 4, work becomes {2, 4}. Three matching source items
        ''' then fill indexes 2 and 4, the third is ignored, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66s.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer

            Dim work() As Integer = Nothing
            Dim intWorkCount As Integer = 0
            Dim intMoveCount As Integer = 0

            With destList
                ' Nothing is moved when intStartIndex is beyond the last index, so at least one
                ' destination item must remain from intStartIndex onward.
                If intStartIndex <= .Count - 1 Then
                    Dim indexBuffer As Integer
                    For indexBuffer = intStartIndex To .Count - 1
                        Select Case .Item(indexBuffer).EditFlag
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The index array grows by one element per match, so work holds
                                ' exactly intWorkCount entries, in ascending index order.
                                ReDim Preserve work(intWorkCount)
                                work(intWorkCount) = indexBuffer
                                intWorkCount += 1
                            Case Else
                                '処理なし
                        End Select
                    Next
                    If intWorkCount > 0 Then
                        ' Matching source items are paired with target slots in order: the first
                        ' match fills work(0), the second fills work(1), and so on. Matching
                        ' source items beyond intWorkCount are not moved.
                        For Each sourceItem As DataObjectV66s.Device.UserAuth.CUserInfo In sourceList
                            Select Case sourceItem.EditFlag
                                ' Only Appended and Modified source items are taken here. Items
                                ' with any other flag neither use up a slot nor count toward the
                                ' result.
                                Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If intMoveCount >= intWorkCount Then Exit For
                                    ' With a non-Nothing destination, ConvertItem writes into the
                                    ' existing target item, so its return value is not needed. It
                                    ' still replaces that item's AuthUserSetting, and its
                                    ' AuthCounter when the source has one, with new objects.
                                    ConvertItem(sourceItem, .Item(work(intMoveCount)), oAppOption, IsMonochrome)
                                    intMoveCount += 1
                                Case Else
                                    '処理なし
                            End Select
                        Next
                    End If
                End If
            End With
            Return intMoveCount
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise it fills dest, creating it when Nothing,
        ''' and returns it. The settings object is always rebuilt from scratch and card data is
        ''' copied only for card authentication. Counters are rebuilt only when the source has them,
        ''' and the edit flag and counter-clear flag are copied last.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66s.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New CUserInfo
            End If
            ' These are the bounds of the refer-group numbers generated below: 1 to 20 inclusive
            ' gives 20 groups.
            Const sizeMin As Integer = 1
            Const sizeMax As Integer = 20

            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a new settings object, so any
                ' settings already on an existing dest item are replaced rather than merged.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                If Not (source.UserAuthData Is Nothing) Then
                    With .UserAuthData
                        ' Card fields are copied only when the method is exactly "CardAuth". For
                        ' any other method, dest.UserAuthData keeps its current values and the
                        ' card data on the settings is not copied.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This must run after the AuthUserSetting assignment above, because
                            ' that assignment replaces the whole settings object and would discard
                            ' card data copied earlier.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                '廃止
                If Not (source.AuthCounter Is Nothing) Then
                    ' The counter object and each of its five lists are created anew and filled
                    ' item by item in source order, so counters already on dest are discarded.
                    ' When the source has no counter object, dest.AuthCounter is left as it was.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        Dim index As Integer
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        index = 0
                        .TotalCounterList = New CTypeCounterCollection
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                        Next
                        .CopyCounterList = New CTypeCounterCollection
                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                        Next
                        .PrintCounterList = New CTypeCounterCollection
                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                        Next
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If

                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim k As Integer
                    Dim UserRefer As CUserReferLicenceGroup
                    ' Appends 20 group entries numbered "1" through "20" as strings to the newly
                    ' built settings. The entries are added on every call, and no group data is
                    ' read from the source.
                    For k = sizeMin To sizeMax
                        UserRefer = New CUserReferLicenceGroup
                        UserRefer.ReferGroupNo = k.ToString
                        .ReferGroupList.Add(UserRefer)
                    Next
                End With
                '共通項目
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

                Return dest
            End With
        End Function
        ''' <summary>
        ''' Copies user details and the print, send, function and box limits field by field into
        ''' dest, creating dest when it is Nothing. Because dest is ByRef, a caller that passes a
        ''' variable gets the new object back in it as well as in the return value. Nested objects
        ''' such as TotalPrint and FunctionLimit are written into whatever dest already holds, not
        ''' replaced.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV66s.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CAuthUserSetting
            If dest Is Nothing Then
                dest = New CAuthUserSetting
            End If

            With dest
                'ユーザー情報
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
                    '有効か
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

                    ' For a colour device, the three colour-sensitive function limits are copied
                    ' as they are. For a monochrome device, a "BlackOnly" value becomes "All" and
                    ' any other value passes through unchanged. For example, EnableCopy2 =
                    ' "BlackOnly" with IsMonochrome True gives "All", while with IsMonochrome
                    ' False it stays "BlackOnly".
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

                    ' Scan and fax-send limits are copied unchanged whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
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
        ''' Copies the counter type and count. A new target counter is created when dest is Nothing,
        ''' and the ByRef parameter then also hands it back through the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, copying the paper size code and its
        ''' count, and creating a new size counter when dest is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
