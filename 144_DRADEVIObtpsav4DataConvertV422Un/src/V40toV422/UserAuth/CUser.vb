' Converts V40 user authentication records into V422 user records, either as a fresh collection or
' by writing into reusable entries of an existing V422 collection. Both paths go through
' ConvertItem. ConvertItem fills one CUserInfo from the auth user setting, stored auth data,
' counters and refer licence, then maps the edit flag. The nested helpers copy fields one by one
' and create their destination only when given Nothing, so an existing object can be filled in
' place.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422
Namespace V40toV422.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Each ConvertItem call gets Nothing as its target, so every element is a new object in
        ''' source order. A Nothing source entry becomes a Nothing element.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V40.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
            Dim userInfoCollection As New CUserInfoCollection
            For Each sourceUserInfo As V40.Device.UserAuth.CUserInfo In sourceList
                userInfoCollection.Add(ConvertItem(sourceUserInfo, Nothing))
            Next
            Return userInfoCollection
        End Function


        ''' <summary>
        ''' Overwrites destination entries flagged Deleted or Registered, from intStartIndex on,
        ''' with converted source users, and returns how many were written. Example: five entries,
        ''' intStartIndex 2, flags Registered, Modified, Deleted at positions 2 to 4. The collected
        ''' slots are 2 and 4, so if three source users qualify, only the first two are written and
        ''' 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V40.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim intIndex As Integer
            Dim intDest As Integer
            Dim indexes() As Integer = Nothing
            Dim index As Integer
            intDest = 0
            index = 0
            With destList
                ' Runs only when intStartIndex is below Count. Otherwise destList is left as
                ' it is and 0 is returned.
                If intStartIndex < .Count Then
                    For intIndex = intStartIndex To .Count - 1
                        ' Deleted and Registered fall out of the Select to the slot-recording
                        ' lines below, while any other flag skips the entry.
                        Select Case .Item(intIndex).EditFlag
                            Case V422.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case V422.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one per slot, so indexes holds the positions in
                        ' ascending order and intDest is their count.
                        ReDim Preserve indexes(intDest)
                        indexes(intDest) = intIndex
                        intDest += 1
                    Next

                    If intDest > 0 Then
                        ' Each source user flagged Added, Add or Deleted takes the next collected
                        ' slot in source order. Users beyond the collected slots are not written.
                        For Each sourceUserInfo As V40.Device.UserAuth.CUserInfo In sourceList
                            Select Case sourceUserInfo.EditFlag
                                Case V40.Device.Common.CEnumDefine.EEditFlag.Appended, V40.Device.Common.CEnumDefine.EEditFlag.Appended, V40.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    If index >= intDest Then Exit For
                                    ' dest is not Nothing here, so ConvertItem fills the existing
                                    ' entry in place and its return value is not needed.
                                    ConvertItem(sourceUserInfo, .Item(indexes(index)))
                                    index += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' index counts entries actually written: 0 when intStartIndex is out of range, when no
            ' slot was found, or when no source user qualifies.
            Return index
        End Function


        ''' <summary>
        ''' Returns Nothing for a Nothing source without touching dest; otherwise it fills dest, or
        ''' a new CUserInfo, and returns it. Order matters here. When source has an AuthUserSetting,
        ''' dest.AuthUserSetting is replaced first, and the later card data and refer licence steps
        ''' write into that new object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V40.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo) As CUserInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New CUserInfo
            With dest
                Dim i As Integer, intLoop As Integer
                If source.AuthUserSetting Is Nothing = False Then
                    ' Passing Nothing makes ConvertAuthUserSetting return a new object, so any
                    ' AuthUserSetting already on dest is replaced rather than updated.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)

                End If
                If source.UserAuthData Is Nothing = False Then
                    With .UserAuthData

                        ' When DeviceAuthMethod is exactly "BiometricAuth", none of these fields
                        ' are copied and dest keeps the auth data it already had.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card auth data comes from the source's AuthUserSetting, not
                            ' UserAuthData, and is copied only together with the non-biometric
                            ' fields above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' When the source has counters, a new CAuthCounter replaces any existing one, so
                ' counters of a reused entry are not merged. Each of the five lists is rebuilt
                ' with one new counter per source item, in source order.
                If Not source.AuthCounter Is Nothing Then
                    dest.AuthCounter = New CAuthCounter
                    With dest.AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        intLoop = 0

                        '.TotalCounterList
                        .TotalCounterList = New CTypeCounterCollection
                        ' An empty source list gives the range 0 To -1, so the loop does not run
                        ' and the new list stays empty.
                        For intLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoop), Nothing))
                        Next


                        '.CopyCounterList
                        .CopyCounterList = New CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoop), Nothing))
                        Next


                        '.PrintCounterList
                        .PrintCounterList = New CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoop), Nothing))
                        Next


                        '.ScanFaxCounterList
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoop), Nothing))
                        Next


                        '.TotalSizeCounterList()
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For intLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoop), Nothing))
                        Next
                    End With
                End If

                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim oUserReferLicenceGroup As CUserReferLicenceGroup
                    ' Twenty entries numbered "1" to "20" are appended to whatever ReferGroupList
                    ' already holds. Only ReferGroupNo is set on each entry, and nothing is read
                    ' from the source's group setting.
                    For i = 1 To 20
                        oUserReferLicenceGroup = New CUserReferLicenceGroup
                        oUserReferLicenceGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(oUserReferLicenceGroup)
                    Next
                End With
                ' The edit flag goes through the V40toV422 Common GetEditFlag helper, since the
                ' V40 and V422 enums are separate types.
                .EditFlag = V4.DataConvertV422.UnityToUnity.V40toV422.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' source is read directly, so it must not be Nothing. Nested parts such as FunctionLimit,
        ''' TotalPrint and BoxNumberLimit are written into rather than replaced, so they must
        ''' already exist on dest.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting) As CAuthUserSetting
            If dest Is Nothing Then dest = New CAuthUserSetting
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

                '機能制限
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                End With

                '合計印刷枚数上限
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '白黒印刷の制限
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー印刷の制限
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信の制限
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'ボックスNo制限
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
        ''' Creates dest when it is Nothing, and because dest is ByRef, the caller's variable
        ''' receives that new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then dest = New CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, keyed by SizeCode instead of
        ''' CounterType.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then dest = New CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
