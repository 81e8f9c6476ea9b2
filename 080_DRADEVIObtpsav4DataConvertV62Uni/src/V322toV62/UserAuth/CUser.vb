' Converts user-authentication records from the DataObjectV322 model into the current
' Device.UserAuth model. CreateCollection builds a fresh collection by converting each source
' user, while MoveCollection writes source users into selected existing entries of a destination
' collection. Both go through ConvertItem, which fills one user by calling ConvertAuthUserSetting
' for its settings and ConvertTypeCounter or ConvertSizeCounter for each counter entry. The
' CAppOption passed in is read only when deriving the colour-mode function limits, and each
' converter creates its destination object when handed Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V322toV62.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V322toV62.UserAuth
    ''' <summary>
    ''' CUser の概要の説明です
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' UserCollectionの新規作成
        ''' </summary>
        ''' <param name="sourceList">変換前のUserCollection</param>
        ''' <returns>変換後のUserCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) _
                                                As Device.UserAuth.CUserInfoCollection

            ' Source order is kept: the n-th source user becomes the n-th entry, and an empty
            ' sourceList gives an empty collection.
            Dim col As New Device.UserAuth.CUserInfoCollection
            Dim item As DataObjectV322.Device.UserAuth.CUserInfo

            For Each item In sourceList

                ' Passing Nothing as dest makes ConvertItem create a new user object; a Nothing
                ' entry in sourceList yields Nothing, which is added as it is.
                col.Add(ConvertItem(item, Nothing, oAppOption))

            Next

            Return col

        End Function

        ''' <summary>
        ''' UserCollectionの移し換え
        ''' </summary>
        ''' <param name="sourceList">変換前のUserCollection</param>
        ''' <param name="destList">変換後のUserCollection</param>
        ''' <returns>移し換え件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) _
                                              As Integer

            Dim intIndex As Integer
            Dim intCount As Integer = 0
            ' intIndexList holds the destination indices that may be overwritten and intCount its
            ' length, while intConvertCount counts the source users written so far and becomes the
            ' return value.
            Dim intIndexList() As Integer = Nothing

            Dim intConvertCount As Integer = 0
            Dim item As DataObjectV322.Device.UserAuth.CUserInfo
            With destList
                ' When intStartIndex is past the last destination entry nothing is scanned and 0
                ' is returned.
                If intStartIndex <= (.Count - 1) Then

                    For intIndex = intStartIndex To (.Count - 1)
                        ' Only destination entries flagged Appended or Registered are eligible
                        ' slots; any other flag skips the entry.
                        Select Case .Item(intIndex).EditFlag
                            Case Device.Common.CEnumDefine.EEditFlag.Appended
                            Case Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                Continue For
                        End Select

                        ' The array grows by one element per eligible slot, so its indices stay in
                        ' ascending destination order.
                        ReDim Preserve intIndexList(intCount)
                        intIndexList(intCount) = intIndex
                        intCount += 1
                    Next

                    ' With no eligible slot the source list is not read at all.
                    If intCount > 0 Then

                        For Each item In sourceList
                            ' Source users flagged Registered, Appended or Modified are written;
                            ' users with any other flag are skipped and use no slot.
                            Select Case item.EditFlag
                                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' Stops once every slot is filled, so surplus source users are
                                    ' dropped. Example: destination count 5, start 2, entries 2 to
                                    ' 4 flagged Appended, another flag, Registered give slots [2,
                                    ' 4]; with three qualifying source users the first goes to
                                    ' entry 2, the second to entry 4, the third ends the loop, and
                                    ' 2 is returned.
                                    If intConvertCount >= intCount Then Exit For
                                    ' The existing destination object is filled in place, so the
                                    ' return value of ConvertItem is not needed here.
                                    ConvertItem(item, .Item(intIndexList(intConvertCount)), oAppOption)
                                    intConvertCount += 1

                            End Select
                        Next

                    End If

                End If
            End With

            ' Number of source users written, from 0 up to the number of eligible slots.
            Return intConvertCount

        End Function

        ''' <summary>
        ''' UserInfoの変換
        ''' </summary>
        ''' <param name="source">変換前のユーザー</param>
        ''' <param name="dest">変換後のユーザー</param>
        ''' <returns>変換後のユーザー</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CUserInfo, _
                                           ByVal dest As Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) _
                                           As Device.UserAuth.CUserInfo

            ' The parameter already has this type, so TypeOf is False only when source is Nothing;
            ' that case returns Nothing and leaves dest untouched.
            If TypeOf source Is DataObjectV322.Device.UserAuth.CUserInfo = False Then
                Return Nothing
            End If

            ' Callers such as CreateCollection pass Nothing to get a new user; MoveCollection
            ' passes an existing entry to be overwritten.
            If dest Is Nothing Then
                dest = New Device.UserAuth.CUserInfo
            End If

            ' Number of refer-licence groups appended to each converted user.
            Const cnt As Integer = 20
            Dim index As Integer
            Dim count As Integer
            Dim userReferLicenceGroup As Device.UserAuth.Parameter.CUserReferLicenceGroup

            With dest

                'AuthUserSetting
                If Not source.AuthUserSetting Is Nothing Then
                    ' A new settings object is always built and replaces whatever AuthUserSetting
                    ' dest held, even when dest came from MoveCollection; when source has none,
                    ' dest keeps its own.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                'User Auth Data
                If Not source.UserAuthData Is Nothing Then

                    ' Writes into the UserAuthData object dest already holds; none is created
                    ' here.
                    With .UserAuthData

                        '生体認証(指静脈)情報を変換時は引き継がない
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            ' When the source method is "BiometricAuth" none of these fields, nor
                            ' the card data below, are copied, so the destination keeps its
                            ' previous values.
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Reads source.AuthUserSetting and writes dest.AuthUserSetting, so
                            ' both must be non-null whenever UserAuthData is present and not
                            ' biometric.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If

                    End With

                End If

                '認証ユーザーカウンタ
                If Not source.AuthCounter Is Nothing Then

                    ' A new counter object replaces any existing one, and each of the five lists
                    ' below is rebuilt from scratch with newly created entries in source order.
                    .AuthCounter = New Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        index = 0
                        .TotalCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection

                        ' Each source counter list must be non-null here; an empty list leaves the
                        ' new list empty.
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                        Next

                        .CopyCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection

                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                        Next

                        .PrintCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection

                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                        Next
                        .ScanFaxCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection

                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                        Next
                        ' Size counters go through ConvertSizeCounter; the four lists above hold
                        ' type counters.
                        .TotalSizeCounterList = New Device.UserAuth.Parameter.CSizeCounterCollection

                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                        Next

                    End With  '.AuthCounter

                End If

                'ログインユーザー権限/グループ設定
                With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Runs regardless of the null checks above, so source.AuthUserSetting and
                    ' dest.AuthUserSetting must both exist at this point.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

                End With

                With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds groups numbered "1" to "20" whatever the source holds; the list is not
                    ' cleared first, so these are appended after any entries already present.
                    For count = 1 To cnt

                        userReferLicenceGroup = New Device.UserAuth.Parameter.CUserReferLicenceGroup
                        userReferLicenceGroup.ReferGroupNo = count.ToString
                        .ReferGroupList.Add(userReferLicenceGroup)

                    Next
                End With

                ' The V322 edit flag is mapped to the current enumeration by CCommon.GetEditFlag
                ' rather than copied, since the two enumerations are different types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function


        ''' <summary>
        ''' UserInfo(AuthUserSetting)の変換
        ''' </summary>
        ''' <param name="source">変換前のユーザー(AuthUserSetting)</param>
        ''' <param name="dest">変換後のユーザー(AuthUserSetting)</param>
        ''' <returns>変換後のユーザー(AuthUserSetting)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) _
                                                      As Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so a variable passed by the caller receives the newly created object;
            ' ConvertItem passes Nothing and uses the return value instead.
            If dest Is Nothing Then
                dest = New Device.UserAuth.Parameter.CAuthUserSetting
            End If

            ' Nested objects such as FunctionLimit and TotalPrint are written in place on dest, so
            ' they must already exist on it, and each nested object read from source must be
            ' non-null too.
            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword              ' v1.20
                .Password = source.Password

                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                ' SynchronizedTrack is derived, not copied: a TrackName of "A1" gives "On", while
                ' Nothing or "" gives "Off".
                If String.IsNullOrEmpty(.TrackName) = False Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' The boolean limits are copied one to one; only print, print-send, scan, copy and
                ' fax-send also get a three-state string form below.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint    ' v1.00
                    .IsEnableScan = source.FunctionLimit.IsEnableScan     ' v2.00
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend   'v1.20
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy   ' v1.20
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend  'v1.20
                    .IsEnableBox = source.FunctionLimit.IsEnableBox    'v2.20
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput   'v3.02
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb    'V3.30

                    'V3.50
                    If source.FunctionLimit.IsEnablePrint Then
                        ' Each three-state value follows one rule: an enabled function becomes
                        ' "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly"
                        ' otherwise, and a disabled one becomes "Off". Example: IsEnableCopy True
                        ' with the option False gives EnableCopy2 "BlackOnly".
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        ' A disabled function gives "Off" whatever the option holds, so oAppOption
                        ' is read only for enabled functions.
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

                ' The page limits and flags here and below are copied field by field without range
                ' checks, so source limit values pass through unchanged.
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

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so the
                ' destination carries both forms.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn             'V3.4
                    .LimitValue = source.BoxNumberLimit.LimitValue       'V3.4
                End With
            End With

            ' The same object as dest, which the caller's variable now also refers to.
            Return dest

        End Function

        ''' <summary>
        ''' TypeCounterの変換
        ''' </summary>
        ''' <param name="source">変換前のTypeCounter</param>
        ''' <param name="dest">変換後のTypeCounter</param>
        ''' <returns>変換後のTypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As Device.UserAuth.Parameter.CTypeCounter) _
                                                  As Device.UserAuth.Parameter.CTypeCounter

            ' Creates the target only when none is given; an existing target is overwritten field
            ' by field.
            If dest Is Nothing Then
                dest = New Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                ' Counter type and count are copied unchanged, with no mapping between codes.
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' SizeCounterの変換
        ''' </summary>
        ''' <param name="source">変換前のSizeCounter</param>
        ''' <param name="dest">変換後のSizeCounter</param>
        ''' <returns>変換後のSizeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As Device.UserAuth.Parameter.CSizeCounter) _
                                                  As Device.UserAuth.Parameter.CSizeCounter

            ' As with type counters, a given dest is filled in place and a new one is created only
            ' for Nothing.
            If dest Is Nothing Then
                dest = New Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                ' Size code and count are copied as they are, so codes must mean the same in both
                ' models.
                .Count = source.Count
            End With

            Return dest

        End Function
    End Class

End Namespace
