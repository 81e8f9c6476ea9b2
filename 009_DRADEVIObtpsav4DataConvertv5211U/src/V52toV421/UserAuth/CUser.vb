' Converts authenticated-user records (CUserInfo) between object graphs built from the same
' DataObjectV5211 types. CreateCollection builds a new list of converted items. MoveCollection
' overwrites existing destination rows flagged Appended or Modified with source items taken in
' order. Both call ConvertItem, which hands the user setting to ConvertAuthUserSetting and
' rebuilds the counter block with ConvertTypeCounter and ConvertSizeCounter. An application option
' object is passed from both collection methods through ConvertItem into ConvertAuthUserSetting.
' All methods are Shared and nothing is kept between calls.
Imports CommonObjectDataV5211 = DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52toV421.Common
Namespace V52toV421.UserAuth
Public Class CUser
#Region "Public methods"
    ''' <summary>
    ''' コレクションを生成・変換する
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <returns>A 変換後データ用コレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CommonObjectDataV5211.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CommonObjectDataV5211.Device.UserAuth.CUserInfoCollection

        Dim oDestList As New CommonObjectDataV5211.Device.UserAuth.CUserInfoCollection

        ' The output keeps the source's order and count, and a Nothing item becomes a Nothing
        ' entry. A Nothing sourceList makes For Each raise NullReferenceException.
        For Each item As CommonObjectDataV5211.Device.UserAuth.CUserInfo In sourceList

            oDestList.Add(ConvertItem(item, Nothing, oAppOption))
        Next

        Return oDestList
    End Function

    ''' <summary>
    ''' コレクションを転送する
    ''' </summary>
    ''' <param name="sourceList">転送元コレクション</param>
    ''' <param name="destList">転送先コレクション</param>
    ''' <param name="intStartIndex">コレクションの処理ポイント</param>
    ''' <returns>A 処理した行数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As CommonObjectDataV5211.Device.UserAuth.CUserInfoCollection, ByRef destList As CommonObjectDataV5211.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        Dim intRow As Integer
        ' iarry collects the indexes of destination rows that may be overwritten, y is how many
        ' were found, and x is how many source items were written into them.
        Dim iarry() As Integer = Nothing
        Dim y As Integer = 0
        Dim x As Integer = 0

        With destList
            ' Nothing is moved unless at least one destination row lies at or after intStartIndex.
            ' For example, Count = 3 with intStartIndex = 3 returns 0.
            If intStartIndex <= .Count - 1 Then
                ' Only rows flagged Appended or Modified are gathered. Example: Count = 4,
                ' intStartIndex = 1, and rows 1 to 3 flagged Modified, Deleted, Appended give
                ' iarry = {1, 3} and y = 2.
                For intRow = intStartIndex To destList.Count - 1
                    Select Case .Item(intRow).EditFlag
                        Case CommonObjectDataV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case CommonObjectDataV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select

                    ' Each match grows the index array by one slot, and the entries already stored
                    ' are kept.
                    ReDim Preserve iarry(y)

                    iarry(y) = intRow
                    y += 1
                Next

                If y > 0 Then
                    ' Pairing is positional: the n-th source item flagged None, Insert or Delete
                    ' overwrites the n-th collected row. Once the collected rows are used up, the
                    ' remaining such source items are skipped.
                    For Each item As CommonObjectDataV5211.Device.UserAuth.CUserInfo In sourceList
                        Select Case item.EditFlag
                            Case CommonObjectDataV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case CommonObjectDataV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case CommonObjectDataV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select

                        If x >= y Then Exit For
                        ' Continuing the example, source flags Registered, Modified, Appended fill
                        ' row 1 from the first item and row 3 from the third, and the second item
                        ' is passed over. The row object is updated in place.
                        ConvertItem(item, .Item(iarry(x)), oAppOption)

                        x += 1
                    Next
                End If
            End If

        End With
        ' Returns how many rows were overwritten, which is at most y.
        Return x
    End Function

    ''' <summary>
    ''' データを変換する
    ''' </summary>
    ''' <param name="source">変換元データオプジェクト</param>
    ''' <param name="dest">変換先データオプジェクト</param>
    ''' <returns>A 変換後データオプジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As CommonObjectDataV5211.Device.UserAuth.CUserInfo, ByVal dest As CommonObjectDataV5211.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CommonObjectDataV5211.Device.UserAuth.CUserInfo
        ' A Nothing source yields Nothing and leaves any supplied dest unchanged.
        If source Is Nothing Then
            Return Nothing
        End If

        ' A supplied dest is modified in place and returned; a new CUserInfo is made only when
        ' none is given.
        If dest Is Nothing Then
            dest = New CommonObjectDataV5211.Device.UserAuth.CUserInfo
        End If

        With dest
            ' AuthUserSetting is always rebuilt as a new object, because Nothing is passed as its
            ' dest.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            ' Card data is copied only when the source method is "CardAuth". For any other method,
            ' or when UserAuthData is absent, dest's values stay as they were. The fields are
            ' written into the object dest already holds in UserAuthData, so that object must
            ' exist at that point.
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                    End If
                End With
            End If
            ' A present counter block replaces dest's with a new one whose five lists are rebuilt
            ' entry by entry; an absent one leaves dest's counter block unchanged.
            If Not source.AuthCounter Is Nothing Then
                .AuthCounter = New CommonObjectDataV5211.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    Dim intRow As Integer


                    intRow = 0

                    .TotalCounterList = New CommonObjectDataV5211.Device.UserAuth.Parameter.CTypeCounterCollection

                    ' Each loop reads Count from the source list, so that list must not be
                    ' Nothing; an empty list gives an empty copy.
                    For intRow = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intRow), Nothing))
                    Next

                    .CopyCounterList = New CommonObjectDataV5211.Device.UserAuth.Parameter.CTypeCounterCollection

                    For intRow = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intRow), Nothing))
                    Next

                    .PrintCounterList = New CommonObjectDataV5211.Device.UserAuth.Parameter.CTypeCounterCollection

                    For intRow = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intRow), Nothing))
                    Next

                    .ScanFaxCounterList = New CommonObjectDataV5211.Device.UserAuth.Parameter.CTypeCounterCollection

                    For intRow = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intRow), Nothing))
                    Next

                    .TotalSizeCounterList = New CommonObjectDataV5211.Device.UserAuth.Parameter.CSizeCounterCollection

                    For intRow = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intRow), Nothing))
                    Next
                End With
            End If

            ' The edit flag goes through CCommon.GetEditFlag instead of being copied directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' 設定情報のパラメータを変換する
    ''' </summary>
    ''' <param name="source">変換元データオプジェクト</param>
    ''' <param name="dest">変換先データオプジェクト</param>
    ''' <returns>A 変換後データオプジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As CommonObjectDataV5211.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CommonObjectDataV5211.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CommonObjectDataV5211.Device.UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef, so a created object also replaces the caller's Nothing variable. source
        ' is read without a Nothing check.
        If dest Is Nothing Then
            dest = New CommonObjectDataV5211.Device.UserAuth.Parameter.CAuthUserSetting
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

            ' ColorSend and FunctionLimit are written into objects dest already holds, and a
            ' Nothing one raises NullReferenceException here.
            With .ColorSend

                .IsSend = source.ColorSend.IsSend

            End With

            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                ' Four of the six flags copied above are then recomputed from the string settings.
                ' A value equal to "Off" gives False, and anything else gives True, including
                ' Nothing, which is compared as an empty string. IsEnablePrintSend and
                ' IsEnableScanToUsb keep their copied values. Example: EnablePrint2 "Off" and
                ' EnableCopy2 "On" give IsEnablePrint False and IsEnableCopy True.
                With source.FunctionLimit
                    If .EnablePrint2 = "Off" Then
                        dest.FunctionLimit.IsEnablePrint = False
                    Else
                        dest.FunctionLimit.IsEnablePrint = True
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

                    ' IsSend ends up True for every user, whatever value was copied into it above.
                    dest.ColorSend.IsSend = True
                End With


            End With
        End With
        Return dest

    End Function

    ''' <summary>
    ''' 機能制限パラメータを変換する
    ''' </summary>
    ''' <param name="source">変換元データオプジェクト</param>
    ''' <param name="dest">変換先データオプジェクト</param>
    ''' <returns>A 変換後データオプジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As CommonObjectDataV5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CommonObjectDataV5211.Device.UserAuth.Parameter.CTypeCounter) As CommonObjectDataV5211.Device.UserAuth.Parameter.CTypeCounter
        ' Copies the counter type and count, creating dest if it is Nothing and returning it both
        ' through ByRef and as the result.
        If dest Is Nothing Then
            dest = New CommonObjectDataV5211.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType

            .Count = source.Count

        End With
        Return dest
    End Function

    ''' <summary>
    ''' 用紙サイズ別集計リストを変換する
    ''' </summary>
    ''' <param name="source">変換元データオプジェクト</param>
    ''' <param name="dest">変換先データオプジェクト</param>
    ''' <returns>A 変換後データオプジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As CommonObjectDataV5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CommonObjectDataV5211.Device.UserAuth.Parameter.CSizeCounter) As CommonObjectDataV5211.Device.UserAuth.Parameter.CSizeCounter
        ' Follows the same shape as ConvertTypeCounter, for a paper size code and its count.
        If dest Is Nothing Then
            dest = New CommonObjectDataV5211.Device.UserAuth.Parameter.CSizeCounter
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
