' Converts v3 user authentication records into v4.2.2 CUserInfo objects. CreateCollection builds a
' new collection by passing each source user through ConvertItem. MoveCollection instead writes
' converted users into existing destination entries flagged Appended or Modified. ConvertItem
' fills the user's setting, authentication data, usage counters and refer-licence data, using
' ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag
' through CCommon.GetEditFlag. Within ConvertItem the authentication setting is built first,
' because the card-data and refer-licence steps write into it.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V32toV422.Common

Namespace V32toV422.UserAuth
    Public Class CUser

#Region " CreateCollection "

        ''' <summary>
        ''' Source order is kept, and a Nothing source entry adds Nothing because ConvertItem
        ''' returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
            Dim destList As New CUserInfoCollection()
            For Each source As v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(source))

            Next
            Return destList
        End Function

        ''' <summary>
        ''' Runs in two passes: it first collects the indexes of destination entries flagged
        ''' Appended or Modified, then fills them from qualifying source entries in order. The
        ''' result is the number of entries written. Example: with intStartIndex 2 and entries 2 to
        ''' 5 flagged Appended, Registered, Modified and Appended, the collected indexes are {2, 4,
        ''' 5}. The first three qualifying source users then overwrite entries 2, 4 and 5, and 3 is
        ''' returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                                ByRef destList As CUserInfoCollection, _
                                                ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim upDateindex As Integer
            ' Stays Nothing until the first qualifying entry is found; ReDim Preserve then grows
            ' it by one slot per hit and keeps the earlier indexes.
            Dim upDateFlag As Integer()
            upDateFlag = Nothing
            upDateindex = 0
            With destList
                ' Counts how many entries were written and is returned as the result, so it stays
                ' 0 when the start index is past the end or no entry qualifies.
                Dim num As Integer = 0

                ' When intStartIndex is past the last index, nothing is changed and 0 is
                ' returned.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case EEditFlag.Appended, EEditFlag.Modified
                                ReDim Preserve upDateFlag(upDateindex)
                                upDateFlag(upDateindex) = i
                                upDateindex = upDateindex + 1
                            Case Else
                                Continue For
                        End Select

                    Next


                    If upDateindex > 0 Then
                        ' The nth source entry flagged None, Update or Delete is written into the
                        ' entry at the nth collected index. Other source entries are skipped and
                        ' do not use up an index, and entries beyond the collected indexes are not written.
                        For Each source As v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
                            Select Case source.EditFlag
                                Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Deleted
                                    ' Stops once every collected index has been used, so extra
                                    ' qualifying source users are ignored.
                                    If num >= upDateindex Then Exit For
                                    ' The collected entry is passed as dest, so ConvertItem fills
                                    ' that existing object in place instead of replacing it in the
                                    ' collection.
                                    ConvertItem(source, destList.Item(upDateFlag(num)))

                                    num = num + 1

                            End Select

                        Next
                    End If
                End If

                Return num
            End With
        End Function

        ''' <summary>
        ''' dest is ByVal, so the caller's variable is never reassigned; an object that is passed is
        ''' filled in place, and otherwise a new one is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CUserInfo, Optional ByVal dest As CUserInfo = Nothing) As CUserInfo
            Dim auth_no As Integer

            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New CUserInfo()
            End If

            With dest
                ' The setting is always rebuilt as a new object rather than merged into dest's.
                ' The later card-data and refer-licence steps read source.AuthUserSetting without
                ' a null check, so in practice a source user needs this setting.
                If Not source.AuthUserSetting Is Nothing Then
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting)
                End If

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' For biometric authentication the destination's authentication data and
                        ' card data are left as they were.
                        If source.UserAuthData.DeviceAuthMethod = "BiometricAuth" Then
                            'No convert
                        Else
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card data is taken from the source's authentication setting, not its
                            ' UserAuthData, and written into the setting built above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any existing one, so counters are never merged
                    ' with what dest already held.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        auth_no = 0
                        ' Each counter list is rebuilt from its source list, one entry per source
                        ' item in order. An empty source list gives Count - 1 = -1, so the loop is
                        ' skipped and the list stays empty.
                        .TotalCounterList = New CTypeCounterCollection()
                        For auth_no = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(auth_no)))
                        Next

                        .CopyCounterList = New CTypeCounterCollection()
                        For auth_no = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(auth_no)))
                        Next

                        .PrintCounterList = New CTypeCounterCollection()
                        For auth_no = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(auth_no)))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For auth_no = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(auth_no)))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For auth_no = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(auth_no)))
                        Next
                    End With

                End If

                ' Only the refer level flag and value are copied from the source refer licence.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim tempGroups As CUserReferLicenceGroup

                    ' Twenty groups numbered "1" to "20" are added whatever the source holds; no
                    ' source group settings are copied. They are appended to the list dest already
                    ' has, which is not cleared first.
                    For i As Integer = 1 To 20
                        tempGroups = New CUserReferLicenceGroup()
                        tempGroups.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(tempGroups)
                    Next
                End With

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the scalar fields and then the nested limit settings. It writes into the
        ''' sub-objects that dest already holds (FunctionLimit, TotalPrint and the rest) rather than
        ''' creating them. Each matching source sub-object is read without a null check.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                Optional ByRef dest As CAuthUserSetting = Nothing) As CAuthUserSetting
            If dest Is Nothing Then
                dest = New CAuthUserSetting()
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

                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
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
        ''' Copies the counter type and count; a new counter is created when no dest is given, and
        ''' the ByRef dest receives it.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                                Optional ByRef dest As CTypeCounter = Nothing) As CTypeCounter
            If dest Is Nothing Then
                dest = New CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern for page-size counters: copies the size code and count, creating dest when
        ''' none is given.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                                  Optional ByRef dest As CSizeCounter = Nothing) As CSizeCounter
            If dest Is Nothing Then
                dest = New CSizeCounter()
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
