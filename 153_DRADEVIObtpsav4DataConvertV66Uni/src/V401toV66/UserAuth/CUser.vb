' Converts V401 user-authentication records into V66 CUserInfo objects, either as a new collection
' or by overwriting registered entries of an existing one in place. CreateCollection and
' MoveCollection pass each record through ConvertItem. ConvertItem builds the user setting with
' ConvertAuthUserSetting and copies counters with ConvertTypeCounter and ConvertSizeCounter. Every
' member is Shared and works only on its arguments, so no state is kept between calls. The
' CAppOption is handed down unchanged and is read only when function limits are mapped.
Option Strict Off
Option Explicit On
Imports KOAC = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter


Namespace V401toV66.UserAuth

''' <summary>
''' 本体データクラス(UserInfo)をV66形式に変換する
''' </summary>
''' <remarks></remarks>
Public Class CUser

#Region " Constructors & Destructors "
#End Region

#Region " Methods "

#Region " Convert Collection"
    ''' <summary>
    ''' Builds a new collection with one converted entry per source entry, in source order. Each
    ''' entry is a fresh object because ConvertItem gets Nothing as its target, and a null element
    ''' adds Nothing.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V401.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As KOAC.CAppOption) As CUserInfoCollection
        Dim destList As New CUserInfoCollection

        For Each source As V401.Device.UserAuth.CUserInfo In sourceList
            destList.Add(CUser.ConvertItem(source, Nothing, oAppOption))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Overwrites existing entries instead of adding new ones and returns how many were written.
    ''' Example: dest has 5 entries, intStartIndex is 2, and entries 2 and 4 are Registered, so r is
    ''' {2, 4}. Source flags Modified, another value, Appended, Registered then send the first entry
    ''' to dest(2) and the third to dest(4). The loop stops at the fourth because s has reached 2,
    ''' and the method returns 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V401.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As KOAC.CAppOption) As Integer
        Dim i As Integer
        Dim r As Integer() = Nothing
        Dim c As Integer = 0
        Dim s As Integer = 0

        ' A start index past the last entry, or an empty destination, skips all work and returns
        ' 0.
        If intStartIndex <= destList.Count - 1 Then
            For i = intStartIndex To destList.Count - 1
                Select Case destList(i).EditFlag
                    Case V66.Device.Common.CEnumDefine.EEditFlag.Registered, V66.Device.Common.CEnumDefine.EEditFlag.Registered
                        ' Grows the slot array by one per match and keeps earlier indexes, so r
                        ' holds target positions in ascending order.
                        ReDim Preserve r(c)

                        r(c) = i
                        c += 1
                End Select
            Next
            ' With no Registered slot there is nowhere to write, so the source is not walked.
            If c > 0 Then
                For Each source As V401.Device.UserAuth.CUserInfo In sourceList
                    Select Case source.EditFlag
                        Case V401.Device.Common.CEnumDefine.EEditFlag.Appended, V401.Device.Common.CEnumDefine.EEditFlag.Registered, V401.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Source entries beyond the slot count are dropped, and spare slots
                            ' stay untouched if the source runs out first.
                            If s >= c Then Exit For
                            ' The target is non-null, so ConvertItem fills that existing object
                            ' and its return value is not needed.
                            ConvertItem(source, destList(r(s)), oAppOption)
                            s += 1
                    End Select
                Next
            End If
        End If

        Return s
    End Function
#End Region

#Region " Convert Item [ Add ]"
    ''' <summary>
    ''' Returns Nothing for a null source. Otherwise it fills dest, or a new object when dest is
    ''' Nothing, and returns it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V401.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As KOAC.CAppOption) As CUserInfo
        If (source Is Nothing) Then
            Return Nothing
        End If
        If (dest Is Nothing) Then
            dest = New CUserInfo()
        End If


        With dest

            ' Passing Nothing builds a new setting that replaces whatever dest held, so any later
            ' write into AuthUserSetting must come after this line.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If Not source.UserAuthData Is Nothing Then
                ' Writes into the UserAuthData object that dest already holds; this method never
                ' creates one.
                With .UserAuthData
                    ' Copies only when DeviceAuthMethod is exactly CardAuth. For any other method
                    ' the destination's auth data is left as it was.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        ' Card data goes onto the setting built above, so this line must stay
                        ' after that assignment.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            ' When the source has no counters, dest keeps its own AuthCounter. Otherwise a new one
            ' replaces it.
            If source.AuthCounter IsNot Nothing Then
                .AuthCounter = New CAuthCounter
                With .AuthCounter

                    .AuthNo = source.AuthCounter.AuthNo

                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer
                    i = 0
                    ' [ TotalCounterList ]
                    .TotalCounterList = New CTypeCounterCollection()
                    ' Each list is copied element by element into a new collection, one fresh
                    ' counter per element. The source lists must not be null.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next i

                    ' [ CopyCounterList ]
                    .CopyCounterList = New CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next i

                    ' [ PrintCounterList ]
                    .PrintCounterList = New CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next i

                    ' [ ScanFaxCounterList ]
                    .ScanFaxCounterList = New CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next i

                    ' [ TotalSizeCounterList ]
                    .TotalSizeCounterList = New CSizeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next i

                End With
                Dim intRef As Integer = 0
            End If

            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            Dim referLictGroupDest As CUserReferLicenceGroup
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' The group list is not taken from the source. Twenty groups, numbered "1" to "20"
                ' as text, are appended on every call after whatever the list already holds.
                For intRef = 1 To 20

                    referLictGroupDest = New CUserReferLicenceGroup

                    referLictGroupDest.ReferGroupNo = intRef.ToString()
                    .ReferGroupList.Add(referLictGroupDest)
                Next
            End With
            ' Maps the edit flag from the V401 enumeration to the V66 one through the shared
            ' helper rather than casting it.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the setting field by field and creates dest when it is Nothing. Because dest is
    ''' ByRef, a newly created object also reaches the caller. The source and its nested objects
    ''' must be non-null, and the nested objects of dest are written into, not created.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V401.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As KOAC.CAppOption) As CAuthUserSetting
        If (dest Is Nothing) Then
            dest = New CAuthUserSetting()
        End If

        With dest
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            'ＵｓｅｒＩＤ変更対応
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            .TrackName = source.TrackName
            .IconID = source.IconID
            ' Derived rather than copied: a TrackName such as Sales gives On, and an empty or null
            ' name gives Off.
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                ' Box, manual address input and scan-to-USB keep only their boolean; they get no
                ' text form below.
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                ' Each of these five flags also gets a three-state text: Off when the flag is
                ' False, otherwise All or BlackOnly depending on the option. For example,
                ' IsEnableCopy True with BulkFunctionConvertTrueIsColor False gives EnableCopy2
                ' BlackOnly. The option is read only for flags that are True.
                If source.FunctionLimit.IsEnablePrint = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                If source.FunctionLimit.IsEnablePrintSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                If source.FunctionLimit.IsEnableScan = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                If source.FunctionLimit.IsEnableCopy = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                If source.FunctionLimit.IsEnableFaxSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With

            ' [ TotalPrint ]
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' [ BWPrint ]
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            ' [ ColorPrint ]
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            ' [ ColorSend ]
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            ' Both limit pairs are copied as they stand; neither is derived from the other.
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
    ''' Copies CounterType and Count and creates dest when it is Nothing, so calls from ConvertItem
    ''' always produce new counters.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V401.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
        If (dest Is Nothing) Then
            dest = New CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Works the same way for size counters, copying SizeCode instead of CounterType.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V401.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
        If (dest Is Nothing) Then
            dest = New CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region

#End Region

End Class

End Namespace
