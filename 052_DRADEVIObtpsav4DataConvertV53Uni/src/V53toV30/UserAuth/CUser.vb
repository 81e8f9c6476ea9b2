' Converts authenticated-user records from the V53 model to the V30 model, with one application
' option deciding how "BlackOnly" function limits are treated. CreateCollection and MoveCollection
' both send each item through ConvertItem. ConvertItem converts the user setting with
' ConvertAuthUserSetting, rebuilds the usage counters with ConvertTypeCounter and
' ConvertSizeCounter, and then fills the refer-level and refer-group data. The CAppOption given to
' the collection methods reaches ConvertAuthUserSetting unchanged. All methods are Shared and keep
' no state between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV30.UserAuth
''' <summary>
''' Holds only Shared conversion methods; the option object is the only per-call input beyond the
''' source and target.
''' </summary>
Public Class CUser

#Region "Contract"
    ''' <summary>
    ''' コレクションの変換処理
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <param name="oAppOption"></param>
    ''' <returns>変換後のコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As V53.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As CAppOption) As V30.Device.UserAuth.CUserInfoCollection

        ' Every source item is converted into a new V30 object and appended in source order. An
        ' empty source gives an empty list.
        Dim destList As New V30.Device.UserAuth.CUserInfoCollection
        For Each sourceClass As V53.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(sourceClass, Nothing, oAppOption))
        Next sourceClass

        Return destList
    End Function

    ''' <summary>
    ''' コレクション移動処理
    ''' </summary>
    ''' <param name="sourceList">移動元コレクション</param>
    ''' <param name="destList">移動後コレクション</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <param name="oAppOption"></param>
    ''' <returns>処理結果</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As V53.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As V30.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As CAppOption) As Integer
        ' intSourceIndexArr holds the writable destination row indices, intRowCount counts them,
        ' and intDestRowCount counts the rows written and is the return value.
        Dim i As Integer
        Dim intRowCount As Integer
        Dim intEndIntex As Integer
        Dim intDestRowCount As Integer = 0
        Dim intSourceIndexArr() As Integer = Nothing
        intRowCount = 0
        intEndIntex = 0

        ' The block runs only when intStartIndex is at most the last index. With destList.Count = 5,
        ' a start of 5 or more moves nothing and returns 0.
        If intStartIndex < destList.Count Then
            ' Rows flagged Appended or Modified from intStartIndex onward are recorded as targets.
            ' Example: flags Modified, Registered, Appended with intStartIndex 0 give targets 0
            ' and 2.
            For i = intStartIndex To destList.Count - 1 Step 1
                Select Case destList(i).EditFlag
                    Case V30.Device.Common.CEnumDefine.EEditFlag.Appended,
                         V30.Device.Common.CEnumDefine.EEditFlag.Modified

                        ' ReDim Preserve grows the array by one slot per match and keeps the
                        ' earlier entries.
                        ReDim Preserve intSourceIndexArr(intRowCount)
                        intSourceIndexArr(intRowCount) = i
                        intRowCount += 1
                End Select
            Next
            ' With no target rows, the source is not read at all and 0 is returned.
            If intRowCount > 0 Then
                For Each sourceClass As V53.Device.UserAuth.CUserInfo In sourceList
                    Select Case sourceClass.EditFlag
                        ' Unlike the destination scan, Registered source items also qualify here,
                        ' so unchanged users can fill target rows.
                        Case V53.Device.Common.CEnumDefine.EEditFlag.Appended,
                             V53.Device.Common.CEnumDefine.EEditFlag.Modified,
                             V53.Device.Common.CEnumDefine.EEditFlag.Registered

                            ' Qualifying source items fill the collected destination rows in
                            ' order. The count of source items flagged _Add, _Edit or _NoChange
                            ' fill at most intRowCount rows; once those are used up, the loop
                            ' stops.
                            If intDestRowCount >= intRowCount Then Exit For
                            ' The existing destination row is passed as the target and updated in
                            ' place. In the example, the first two qualifying source items go to
                            ' rows 0 and 2, and 2 is returned.
                            ConvertItem(sourceClass, destList(intSourceIndexArr(intDestRowCount)), oAppOption)
                            intDestRowCount += 1
                    End Select
                Next sourceClass
            End If
        End If
        Return intDestRowCount
    End Function


    ''' <summary>
    ''' ユーザー情報の変換
    ''' </summary>
    ''' <param name="source">変換元ユーザーデータ</param>
    ''' <param name="dest">変換先ユーザーデータ</param>
    ''' <returns>設定後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V53.Device.UserAuth.CUserInfo, _
                         ByVal dest As V30.Device.UserAuth.CUserInfo, _
                         ByVal oAppOption As CAppOption) As V30.Device.UserAuth.CUserInfo

        ' A Nothing source returns Nothing. dest is ByVal, so a newly created object reaches the
        ' caller only through the return value.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New V30.Device.UserAuth.CUserInfo

        With dest
            ' The user setting is converted first, into a new object that replaces
            ' dest.AuthUserSetting. The refer-level and refer-group blocks below write into that
            ' new object.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            ' Without a source counter, dest.AuthCounter is left as it was. Otherwise it is
            ' replaced by a new counter whose five lists are rebuilt with one entry per source
            ' entry, in order.
            If (source.AuthCounter IsNot Nothing) Then
                .AuthCounter = New V30.Device.UserAuth.Parameter.CAuthCounter()
                Dim authCounter = .AuthCounter
                authCounter.AuthNo = source.AuthCounter.AuthNo
                authCounter.UserType = source.AuthCounter.UserType
                Dim i As Integer = 0

                authCounter.TotalCounterList = New V30.Device.UserAuth.Parameter.CTypeCounterCollection
                For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                    authCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                Next

                authCounter.CopyCounterList = New V30.Device.UserAuth.Parameter.CTypeCounterCollection
                For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                    authCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                Next

                authCounter.PrintCounterList = New V30.Device.UserAuth.Parameter.CTypeCounterCollection
                For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                    authCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                Next

                authCounter.ScanFaxCounterList = New V30.Device.UserAuth.Parameter.CTypeCounterCollection
                For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                    authCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                Next

                authCounter.TotalSizeCounterList = New V30.Device.UserAuth.Parameter.CSizeCounterCollection
                For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                    authCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                Next
            End If

            ' IsEnableReferLevel
            ' ReferLevel
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                '1.権限
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                ' Refer-level values are copied here because ConvertAuthUserSetting does not copy
                ' the ReferLicence data.
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            '2.グループ
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Twenty group entries are appended, numbered "1" to "20" as strings. Only the
                ' group number is set, and no source group data is read.
                For intIndex = 1 To 20 Step 1
                    Dim oReferGroup As New V30.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    oReferGroup.ReferGroupNo = intIndex.ToString()
                    .ReferGroupList.Add(oReferGroup)
                Next
            End With

            ' The V53 edit flag is mapped to the V30 enum by the shared helper, and then the
            ' counter-clear request is copied.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function


    ''' <summary>
    ''' ユーザー制御情報の変換
    ''' </summary>
    ''' <param name="source">変換元ユーザーデータ</param>
    ''' <param name="dest">変換先ユーザーデータ</param>
    ''' <returns>設定後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V53.Device.UserAuth.Parameter.CAuthUserSetting, _
                         ByRef dest As V30.Device.UserAuth.Parameter.CAuthUserSetting, _
                         ByVal oAppOption As CAppOption) As V30.Device.UserAuth.Parameter.CAuthUserSetting

        ' source and its nested limit objects are read without checks, so they must not be
        ' Nothing. A new setting is created only when dest is Nothing; because dest is ByRef, the
        ' caller's variable then points to it.
        If dest Is Nothing Then dest = New V30.Device.UserAuth.Parameter.CAuthUserSetting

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

            ' Total
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' B/W
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            ' Color
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            ' Send
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            ' Function
            With .FunctionLimit
                ' The block below overwrites every copied function flag except IsEnableBox, so
                ' only IsEnableBox keeps the value copied here.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
            End With

            '[2015.07.04]一括変換

            With source.FunctionLimit
                ' Each of the five function strings maps the same way: "All" gives True,
                ' "BlackOnly" gives the value of BulkFunctionConvertBluckOnlyIsTrue, and any other
                ' value, including Nothing, gives False. Example: EnableScan2 "BlackOnly" with
                ' that option False leaves IsEnableScan False. oAppOption is read only for
                ' "BlackOnly", so it may be Nothing when no field holds that value.
                If .EnablePrint2 = "BlackOnly" Then
                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                        dest.FunctionLimit.IsEnablePrint = True
                    Else
                        dest.FunctionLimit.IsEnablePrint = False
                    End If

                ElseIf .EnablePrint2 = "All" Then
                    dest.FunctionLimit.IsEnablePrint = True
                Else
                    dest.FunctionLimit.IsEnablePrint = False
                End If
                If .EnablePrintSend2 = "BlackOnly" Then
                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                        dest.FunctionLimit.IsEnablePrintSend = True
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = False
                    End If

                ElseIf .EnablePrintSend2 = "All" Then
                    dest.FunctionLimit.IsEnablePrintSend = True
                Else
                    dest.FunctionLimit.IsEnablePrintSend = False
                End If
                If .EnableCopy2 = "BlackOnly" Then
                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                        dest.FunctionLimit.IsEnableCopy = True
                    Else
                        dest.FunctionLimit.IsEnableCopy = False
                    End If

                ElseIf .EnableCopy2 = "All" Then
                    dest.FunctionLimit.IsEnableCopy = True
                Else
                    dest.FunctionLimit.IsEnableCopy = False
                End If
                If .EnableScan2 = "BlackOnly" Then
                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                        dest.FunctionLimit.IsEnableScan = True
                    Else
                        dest.FunctionLimit.IsEnableScan = False
                    End If
                ElseIf .EnableScan2 = "All" Then
                    dest.FunctionLimit.IsEnableScan = True
                Else
                    dest.FunctionLimit.IsEnableScan = False
                End If
                If .EnableFaxSend2 = "BlackOnly" Then
                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                        dest.FunctionLimit.IsEnableFaxSend = True
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = False
                    End If
                ElseIf .EnableFaxSend2 = "All" Then
                    dest.FunctionLimit.IsEnableFaxSend = True
                Else
                    dest.FunctionLimit.IsEnableFaxSend = False
                End If
                ' After the function mapping, colour sending, colour printing and black-and-white
                ' printing are all set True regardless of the source. This replaces the values
                ' copied in the Send, Color and B/W blocks above.
                dest.ColorSend.IsSend = True
                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True
            End With

            ' BoxNumber
            With .BoxNumberLimit
                ' Both box-number limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied
                ' unchanged.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' ユーザーカウンタの変換
    ''' </summary>
    ''' <param name="source">変換元ユーザーカウンタ</param>
    ''' <param name="dest">変換後ユーザーカウンタ</param>
    ''' <returns>変換後ユーザーカウンタ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As V53.Device.UserAuth.Parameter.CTypeCounter, _
                         ByRef dest As V30.Device.UserAuth.Parameter.CTypeCounter) As V30.Device.UserAuth.Parameter.CTypeCounter

        ' Counter type and count are copied unchanged. dest is ByRef, so a new object created here
        ' is also assigned to the caller's variable.
        If dest Is Nothing Then dest = New V30.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' ユーザーカウンタの変換
    ''' </summary>
    ''' <param name="source">変換元ユーザーカウンタ</param>
    ''' <param name="dest">変換後ユーザーカウンタ</param>
    ''' <returns>変換後ユーザーカウンタ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As V53.Device.UserAuth.Parameter.CSizeCounter, _
                         ByRef dest As V30.Device.UserAuth.Parameter.CSizeCounter) As V30.Device.UserAuth.Parameter.CSizeCounter

        ' Size code and count are copied unchanged. source must not be Nothing, and a new target
        ' created here is passed back through the ByRef dest.
        If dest Is Nothing Then dest = New V30.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

End Class
End Namespace
