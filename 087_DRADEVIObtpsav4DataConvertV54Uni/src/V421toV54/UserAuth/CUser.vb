' Converts V421 authenticated-user records into V54 ones, either into a new collection or into
' selected slots of an existing one. ConvertItem rebuilds the user settings through
' ConvertAuthUserSetting and copies card data only for the "CardAuth" method. It also rebuilds
' counters via ConvertTypeCounter and ConvertSizeCounter and adds twenty refer-licence groups. The
' V54 function permissions are derived from the V421 on/off flags, with oAppOption deciding
' whether an enabled function becomes colour or black-only. MoveCollection relies on ConvertItem
' writing into the destination object it is given.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V421toV54.Common
Namespace V421toV54.UserAuth
Public Class CUser
    ''' <summary>
    ''' Converts each source user in enumeration order and appends it to a new collection; an empty
    ''' source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption) As DataObjectV54.Device.UserAuth.CUserInfoCollection
        Dim destList As New DataObjectV54.Device.UserAuth.CUserInfoCollection
        For Each primaryItem As DataObjectV421.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(primaryItem, Nothing, oAppOption))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Returns the number of destination slots overwritten. Slots from intStartIndex on flagged
    ''' Appended or Registered are recorded in ascending order. Source users flagged Deleted,
    ''' Appended or Registered are then converted, in enumeration order, into those slots one for
    ''' one until the slots run out. Example: slots 0 to 3 flagged Registered, other, Appended,
    ''' Registered with intStartIndex 1 give {2, 3}. Three qualifying source users then fill slots 2
    ''' and 3 with the first two, the third is ignored, and 2 is returned. An intStartIndex past the
    ''' last slot returns 0.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV54.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption) As Integer


        '****転記対象が発生するレコードのIndexを格納するコレクション
        Dim intCheckState As Integer() = Nothing

        Dim intIndex As Integer
        Dim intCheckIndex As Integer = 0
        Dim intSourceIndex As Integer = 0

        Dim primaryItem As DataObjectV421.Device.UserAuth.CUserInfo
        With destList
            '****Checkされたレコードを転記する****
            '変換対象のレコードを収集する
            If intStartIndex <= .Count - 1 Then
                For intIndex = intStartIndex To .Count - 1
                    ' An empty Case body goes on to the code after End Select, so only Appended
                    ' and Registered slots reach the recording step; every other flag continues
                    ' the loop.
                    Select Case .Item(intIndex).EditFlag
                        Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case Else
                            Continue For
                    End Select

                    ' Grows the index array by one element while keeping the indexes already
                    ' stored; it stays Nothing when no slot qualifies.
                    ReDim Preserve intCheckState(intCheckIndex)
                    intCheckState(intCheckIndex) = intIndex
                    intCheckIndex = intCheckIndex + 1
                Next intIndex
                If intCheckIndex > 0 Then
                    '変換処理
                    For Each primaryItem In sourceList
                        ' Source users with any other flag are skipped and use up no slot.
                        Select Case primaryItem.EditFlag
                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                Continue For
                        End Select
                        ' Stopping once every recorded slot is used keeps intCheckState from being
                        ' read past its end.
                        If intSourceIndex >= intCheckIndex Then Exit For
                        ' The return value is not needed, because the slot's existing object is
                        ' filled in place.
                        ConvertItem(primaryItem, .Item(intCheckState(intSourceIndex)), oAppOption)
                        intSourceIndex = intSourceIndex + 1
                    Next
                End If
            End If
        End With
        Return intSourceIndex
    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV54.Device.UserAuth.CUserInfo, ByVal oAppOption As AppOption.CAppOption) As DataObjectV54.Device.UserAuth.CUserInfo
        ' A Nothing source returns Nothing and leaves dest untouched; a Nothing dest gets a new
        ' object.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.CUserInfo

        With dest
            ' AuthUserSetting is replaced by a freshly converted object before the card data below
            ' is copied into it. Moving this line later would overwrite that copy.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' The card fields are copied only when the method is exactly "CardAuth". For
                    ' any other method, dest's UserAuthData is left as it was.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then '※本当にOKかどうか？
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            ' Counters are rebuilt only when the source has them; otherwise a passed-in dest keeps
            ' its old AuthCounter. Each of the five lists is created new and filled element by
            ' element.
            If Not source.AuthCounter Is Nothing Then
                Dim intLoop As Integer
                .AuthCounter = New DataObjectV54.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter

                    '認証カウンタの導入により、新規項目を追加
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    intLoop = 0
                    'V51-002.Total total function count
                    'V51-003.Total copy counter count
                    'V51-004.Total print counter count
                    .TotalCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' An empty source list leaves an empty destination list; the source lists
                    ' themselves must not be Nothing.
                    For intLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoop), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoop), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoop), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoop), Nothing))
                    Next
                    'V51-005.Total jpeg print image count
                    'V51-006.Total jpeg print counter count
                    .TotalSizeCounterList = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoop), Nothing))
                    Next
                End With
            End If

            ' Reads source.AuthUserSetting.ReferLicence and the ReferLicence of the setting built
            ' above without checks, so both must be present.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                'V45-017
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                'V45-018 - #468
                Dim destItem As DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup
                ' Twenty group entries are appended with ReferGroupNo "1" to "20". No other value
                ' is taken from the source's group settings.
                For intLoop = 1 To 20
                    destItem = New DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    destItem.ReferGroupNo = intLoop.ToString
                    .ReferGroupList.Add(destItem)
                Next
            End With


            ' The edit flag is mapped to the V54 enum through Common.CCommon.GetEditFlag.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            'V45-001
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

#Region "AuthUserSetting"
    ''' <summary>
    ''' Copies identity, track, function and limit values into dest, or a new object when dest is
    ''' Nothing, which the ByRef parameter also receives. source and its FunctionLimit, TotalPrint,
    ''' BwPrint, ColorPrint, ColorSend and BoxNumberLimit members are read without checks.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As AppOption.CAppOption) As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting
        If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting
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
            ' Checks the TrackName just copied: Nothing or empty gives "Off", and any other text
            ' gives "On".
            If String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "Off"
            Else
                .SynchronizedTrack = "On"
            End If
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint  '印刷機能
                .IsEnableScan = source.FunctionLimit.IsEnableScan  'スキャン機能
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend 'プリントボックス機能
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy '複写機能
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend 'ファクス機能
                .IsEnableBox = source.FunctionLimit.IsEnableBox 'ボックス機能
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput 'V45-019
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb 'V45-020
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice 'V45-021
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint 'V451-012
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead 'V451-013
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser 'V451-014
                ' Each of the five Enable*2 values is "Off" when the matching V421 flag is False.
                ' Otherwise it is "All" or "BlackOnly" depending on
                ' BulkFunctionConvertTrueIsColor. oAppOption is read only when one of these flags
                ' is True. Example: print True and scan False with the option False give
                ' EnablePrint2 "BlackOnly" and EnableScan2 "Off".
                If source.FunctionLimit.IsEnablePrint = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If
                If source.FunctionLimit.IsEnablePrintSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If
                If source.FunctionLimit.IsEnableScan = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If
                If source.FunctionLimit.IsEnableCopy = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If
                If source.FunctionLimit.IsEnableFaxSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With

            ' The limit blocks are copied field by field onto the sub-objects dest already holds,
            ' with no value checked or converted.
            With .TotalPrint
                .Limit = source.TotalPrint.Limit  'V45-008
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit  'V45-010
            End With
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit  'V45-010
            End With
            With .ColorSend
                .IsSend = source.ColorSend.IsSend 'V45-011
            End With
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit  'V45-022
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            'V51-020  Delete DefaultSetting Property
        End With
        Return dest
    End Function


#End Region

#Region "認証カウンタ"
    ''' <summary>
    ''' Copies counter type and count into dest, creating it when dest is Nothing. The ByRef dest
    ''' receives the same object that is returned.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
    ''' <summary>
    ''' Follows the same pattern as ConvertTypeCounter, copying the size code and count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

End Class
End Namespace
