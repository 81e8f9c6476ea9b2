' Converts authenticated-user records from V71 to V515s, either into a new collection or by
' overwriting flagged slots of an existing one. ConvertItem drives each record:
' ConvertAuthUserSetting rebuilds the user setting, card data is carried over only for card
' authentication, and the counter block is rebuilt through ConvertTypeCounter and
' ConvertSizeCounter. The reference-licence settings are then filled in on the new setting object.
' ConvertAuthUserSetting copies the function-limit booleans, overrides them from the V71 string
' fields, and finally forces the print and send flags on. The app-option argument is passed from
' the collection methods through ConvertItem to ConvertAuthUserSetting; the shared methods keep no
' state of their own.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV515s.Common

Namespace V71toV515s.UserAuth
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV515s.Device.UserAuth.CUserInfoCollection
            ' The result has one entry per source user, in source order, with no edit-flag
            ' filtering. A Nothing source item becomes a Nothing entry, because ConvertItem
            ' returns Nothing for it.
            Dim destList As New DataObjectV515s.Device.UserAuth.CUserInfoCollection
            For Each source As CUserInfo In sourceList
                destList.Add(ConvertItem(source, Nothing, oAppOption:=oAppOption))
            Next

            Return destList
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As DataObjectV515s.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim intLoopA As Integer
            ' Holds the destination indexes collected in the first pass. It grows through ReDim
            ' Preserve and stays Nothing when no slot qualifies.
            Dim intReplaceRefValNo() As Integer = Nothing
            Dim intCount As Integer = 0
            Dim intReplaceCounter As Integer = 0

            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    ' Here the reusable destination slots are the entries flagged Modified or
                    ' Deleted, scanned from intStartIndex to the end. This differs from the track
                    ' conversion. Example: the flags Registered, Deleted and Modified at indexes 0
                    ' to 2, with intStartIndex 0, give slots 1 and 2.
                    For intLoopA = intStartIndex To (.Count - 1)
                        Select Case .Item(intLoopA).EditFlag
                            Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve intReplaceRefValNo(intCount)
                                intReplaceRefValNo(intCount) = intLoopA
                                intCount += 1
                            Case Else
                        End Select
                    Next
                    If intCount > 0 Then
                        ' Second pass writes source items flagged add, update or delete into those
                        ' slots in order, converting in place. Flagged source items beyond the
                        ' slots collected are not written.
                        For Each source As CUserInfo In sourceList
                            Select Case source.EditFlag
                                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' With the example's two slots and three qualifying source
                                    ' users, the third user stops the loop here. The method
                                    ' returns 2, which counts the slots overwritten.
                                    If intReplaceCounter >= intCount Then Exit For
                                    ' The conversion happens in place on the existing destination
                                    ' object; the collection reference is not replaced.
                                    ConvertItem(source, .Item(intReplaceRefValNo(intReplaceCounter)), oAppOption)
                                    intReplaceCounter += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With

            Return intReplaceCounter
        End Function

        Public Shared Function ConvertItem(ByVal source As CUserInfo, ByVal dest As DataObjectV515s.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV515s.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing and leaves dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV515s.Device.UserAuth.CUserInfo
            End If

            With dest
                ' AuthUserSetting is replaced by a fresh object built from the source. Every later
                ' write to dest.AuthUserSetting in this method (card data, refer level and group
                ' list) must therefore come after this call, or it would be lost.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then
                    ' Writes go into the UserAuthData object that dest already holds. When the
                    ' source method is not exactly "CardAuth", those fields are left as they were.
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The card data is taken from the source's AuthUserSetting, which must
                            ' be non-null here. This is the only place CardAuthData is set,
                            ' because ConvertAuthUserSetting does not copy it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With '.UserAuthData
                End If

                If source.AuthCounter IsNot Nothing Then
                    '集計情報
                    '--------------------------------------------------------------------------------
                    .AuthCounter = New DataObjectV515s.Device.UserAuth.Parameter.CAuthCounter
                    ' A new AuthCounter replaces the old one only when the source has one. Each
                    ' list below is recreated, so old entries are dropped and the source order is
                    ' kept. The source lists are read through Count and must be non-null.
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intLoopA As Integer = 0
                        .TotalCounterList = New DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoopA = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoopA), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoopA = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoopA), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoopA = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoopA), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoopA = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoopA), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV515s.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intLoopA = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoopA), Nothing))
                        Next
                    End With '.AuthCounter

                End If

                '-----------------------------------------------------------------------------------------
                'ユーザー参照設定
                '-----------------------------------------------------------------------------------------
                ' レベル設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The level settings are copied onto the setting that ConvertAuthUserSetting
                    ' just rebuilt, since that method does not copy ReferLicence.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With 'ReferLevelSetting

                ' グループ設定
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty group entries, numbered "1" to "20" as strings, are appended to the
                    ' list. No source group data is read, so every converted user receives the
                    ' same twenty entries.
                    For i As Integer = 1 To 20
                        Dim newRefer As New DataObjectV515s.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        newRefer.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(newRefer)
                    Next
                End With 'ReferGroupSetting

                ' The edit flag goes through GetEditFlag because the V71 and V515s flag enums are
                ' different types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Fills dest from the source setting, creating dest when it is Nothing. dest is ByRef, so
        ''' a variable passed in receives the new object. ConvertItem always passes Nothing, so on
        ''' that path each call yields a fresh setting. The source and its sub-objects must be
        ''' non-null.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting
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

                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With 'TotalPrint

                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With 'BwPrint

                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With 'ColorPrint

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
                    ' FaxOnly is mapped to Off. Every other value, including an empty one, is
                    ' copied unchanged.
                    If source.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                        .EnableAddressManualInput = "Off"
                    Else
                        .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    End If
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                    ' Inside this block the With target is the source, so every write to the
                    ' destination has to name dest explicitly.
                    With source.FunctionLimit
                        ' Each string overrides the boolean copied above: only an exact "Off"
                        ' gives False, and any other value, including empty or Nothing, gives
                        ' True. Example: EnableScan2 = "Off" with IsEnableScan True on the source
                        ' ends as False. IsEnableBox and the flags copied after the manual-input
                        ' rule keep their copied values.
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

                        ' The send flag and both print flags are forced True here, replacing the
                        ' values copied from ColorSend, ColorPrint and BwPrint. The print limits
                        ' and limit switches keep their copied values.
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
                End With 'BoxNumberLimit

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count, creating dest when it is Nothing. ConvertItem passes
        ''' Nothing, so each list entry is a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count in the same way, creating dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
