' Converts V42 user-authentication records into V67 ones, either by building a new V67 collection
' or by overwriting chosen entries of an existing one. CreateCollection and MoveCollection pass
' each source user to ConvertItem, which builds or refills one V67 user. ConvertItem hands the
' settings block to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. The application options object is passed down through these calls to
' ConvertAuthUserSetting, where it decides how enabled functions map to colour or black-only
' permissions. Every method is Shared and works only on its arguments, so no state is kept between
' calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V42toV67.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V42toV67.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Returns a new collection with one converted entry per source user, in source order. An
        ''' empty source gives an empty collection. A Nothing source entry is added as Nothing,
        ''' because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, oAppOption As CAppOption) As DataObjectV67.Device.UserAuth.CUserInfoCollection
            Dim userList As New DataObjectV67.Device.UserAuth.CUserInfoCollection
            Dim user As DataObjectV42.Device.UserAuth.CUserInfo
            For Each user In sourceList
                userList.Add(ConvertItem(user, Nothing, oAppOption))
            Next
            Return userList
        End Function


        ''' <summary>
        ''' Overwrites, in place, the destination users from intStartIndex onward whose flag is
        ''' Modified, fills them with converted source users, and returns how many it overwrote. The
        ''' destination collection itself is never resized or replaced.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV67.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, oAppOption As CAppOption) As Integer
            Dim List As DataObjectV67.Device.UserAuth.CUserInfoCollection = destList
            Dim i As Integer
            Dim k() As Integer = Nothing
            Dim count As Integer = 0
            Dim count2 As Integer = 0
            ' When the start index is past the last element, nothing is written and 0 is
            ' returned.
            If intStartIndex >= List.Count Then

            Else
                ' Example: with five destination users, a start index of 2, and Modified flags at
                ' indexes 2 and 4, k ends as {2, 4} and count as 2. Indexes before the start are
                ' never looked at.
                For i = intStartIndex To List.Count - 1
                    Select Case List.Item(i).EditFlag
                        Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                            '上書き対象のため、インデックスを記録しておく
                            ReDim Preserve k(count)
                            k(count) = i
                            count += 1
                        Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                            '上書き対象のため、インデックスを記録しておく
                            ReDim Preserve k(count)
                            k(count) = i
                            count += 1

                        Case Else
                            '上書き対象ではない
                    End Select

                Next
                '上書きが１件以上有る場合のみ
                If count > 0 Then


                    ' Each source user flagged NoSelect, New or Delete fills the next recorded
                    ' slot in order. Users with any other flag are skipped and take no slot.
                    ' Once every slot is filled, the remaining items are not moved.
                    For Each user As DataObjectV42.Device.UserAuth.CUserInfo In sourceList
                        Select Case user.EditFlag
                            ' Only Registered, Appended and Deleted source users are eligible. The
                            ' limit check comes before the conversion, so the loop stops at the
                            ' first eligible user for whom no slot is left.
                            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                                If count2 >= count Then Exit For
                                ' ConvertItem receives the existing destination object, so that
                                ' object is updated in place and the return value is not needed.
                                ' Example: with k = {2, 4} and source flags Registered, another
                                ' flag, Appended, Deleted, the first user fills index 2, the third
                                ' fills index 4, and the loop exits at the fourth, so 2 is
                                ' returned.
                                ConvertItem(user, List(k(count2)), oAppOption)
                                count2 += 1
                            Case Else

                        End Select

                    Next

                End If
            End If
            ' Clears only the local alias; the caller's destList still refers to the updated
            ' collection.
            List = Nothing
            Return count2
        End Function

        '''<summary>単一オブジェクトの変換実行</summary>
        '''<param name="source">変換元の単一オブジェクト</param>
        '''<param name="dest">変換先の単一オブジェクト</param>
        '''<remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CUserInfo, dest As DataObjectV67.Device.UserAuth.CUserInfo, oAppOption As CAppOption) As DataObjectV67.Device.UserAuth.CUserInfo

            ' A Nothing source returns Nothing and leaves dest untouched. Otherwise a given dest
            ' is reused, which is what lets MoveCollection overwrite in place, and a missing one
            ' is created.
            If source Is Nothing Then
                Return Nothing
            Else
                If dest Is Nothing Then
                    dest = New DataObjectV67.Device.UserAuth.CUserInfo
                End If
            End If

            '20100427
            '20110304 共通化　個々の関数に

            With dest
                ' Nothing is passed as the target, so the settings object is always replaced by a
                ' new one, even when an existing user is being overwritten. Every later write into
                ' AuthUserSetting goes into this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then

                    With .UserAuthData
                        ' Only card authentication data is carried over; for any other method the
                        ' destination's auth data keeps what it already held. The card auth data
                        ' in the settings object is also copied here, which works because the
                        ' settings conversion above has already created that object.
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

                ' When the source has counters, they are rebuilt from scratch: a new counter
                ' object with new lists, each filled element by element in source order, so
                ' counters that a reused destination held before are dropped. Without source
                ' counters, the destination's counters are left as they were.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New DataObjectV67.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim i As Integer = 0
                        .TotalCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))

                        Next

                        .TotalSizeCounterList = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If

                ' The reference level is copied here rather than in ConvertAuthUserSetting, which
                ' does not touch the reference licence settings.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

                End With

                Dim oUserReferLicenceGroup As CUserReferLicenceGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds twenty group entries numbered "1" to "20" as strings. Only the number
                    ' is set; nothing is taken from the source's groups.
                    For i As Integer = 1 To 20
                        oUserReferLicenceGroup = New CUserReferLicenceGroup

                        oUserReferLicenceGroup.ReferGroupNo = i.ToString

                        .ReferGroupList.Add(oUserReferLicenceGroup)
                    Next
                End With
                ' The flag is mapped through the shared helper rather than assigned, because the
                ' V42 and V67 edit flags are different enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest


        End Function

        ''' <summary>
        ''' Copies the V42 user settings into dest, creating dest when it is Nothing. Because dest
        ''' is ByRef, a caller's variable receives the new object, while ConvertItem passes a
        ''' literal Nothing and uses only the return value. Source members are read without a check,
        ''' so source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(source As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            '20100927 
            '20110304　共通化　個々の関数で実施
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

                '20101011
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If
                '------------------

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
                    '20120301
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                    ' Each boolean permission becomes a three-value string: False gives "Off", and
                    ' True gives "All" when BulkFunctionConvertTrueIsColor is set or "BlackOnly"
                    ' when it is not. For example, IsEnableCopy True with the option off yields
                    ' EnableCopy2 = "BlackOnly". The same rule is applied to print, print send,
                    ' scan, copy and fax send.
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableFaxSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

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
        ''' Copies the counter type and count, creating dest when it is Nothing. ConvertItem always
        ''' passes Nothing, so each call yields a new list element.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count

            End With
            Return dest


        End Function

        ''' <summary>
        ''' Copies the size code and count in the same way, and also yields a new element for each
        ''' call from ConvertItem.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count


            End With
            Return dest


        End Function

    End Class
End Namespace
