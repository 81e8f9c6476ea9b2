' Copies user records between CUserInfo objects of the same DataObjectV5211 types, building fresh
' setting and counter objects while filtering card data and rewriting function permissions.
' CreateCollection makes a new collection of copies. MoveCollection writes new source items over
' eligible existing destination entries in place. Both go through ConvertItem, which hands the
' user setting to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter, with oAppOption passed along each path down to ConvertAuthUserSetting.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52toV345.Common

Namespace V52toV345.UserAuth
    ''' <summary>
    ''' UserInfo変換クラス
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Builds a new collection with one ConvertItem result per source item, in order; a Nothing
        ''' item yields Nothing, which is added as is.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection
            Dim collection As New v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection
            For Each item As v4.DataObjectV5211.Device.UserAuth.CUserInfo In sourceList
                collection.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return collection
        End Function

        ''' <summary>
        ''' Returns the number of destination entries overwritten. Eligible slots are indexes from
        ''' intStartIndex on flagged Registered or Modified, and source items flagged Registered or
        ''' Appended fill them in order. Example: four entries, intStartIndex 0, flags Registered,
        ''' Appended, Modified, Appended give slots {0, 2}; a single Registered source item fills
        ''' dest(0), 1 is returned, and dest(2) stays as it was.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' マージ先IndexList作成
            Dim i, cnt, Index As Integer
            ' Stays Nothing when no slot qualifies; ReDim Preserve extends it by one per eligible
            ' index while keeping the earlier ones.
            Dim destIndexList As Integer() = Nothing
            cnt = 0
            Index = 0
            Dim dest As v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection = destList
            ' Nothing is merged unless intStartIndex is at most dest.Count - 1. A start past the
            ' last slot returns 0 and leaves destList unchanged.
            If intStartIndex <= dest.Count - 1 Then
                For i = intStartIndex To dest.Count - 1
                    Select Case dest(i).EditFlag
                        ' Get/New の場合
                        Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                        v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve destIndexList(cnt)
                            destIndexList(cnt) = i
                            cnt += 1
                    End Select
                Next

                ' 新規項目処理
                If cnt > 0 Then
                    ' Each new source item takes the next collected slot. Once the cnt slots are
                    ' used up, the remaining new items are skipped.
                    For Each item As v4.DataObjectV5211.Device.UserAuth.CUserInfo In sourceList
                        ' new の場合
                        Select Case item.EditFlag
                            Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                                If Index >= cnt Then Exit For
                                ' ConvertItem updates the existing entry through the reference, so
                                ' its return value is ignored and the entry object itself is kept.
                                ConvertItem(item, dest(destIndexList(Index)), oAppOption)
                                Index += 1
                        End Select
                    Next
                End If
            End If
            ' Only the local alias is cleared; destList is not reassigned, so the caller still
            ' holds the same updated collection.
            dest = Nothing
            Return Index
        End Function

        ''' <summary>
        ''' 各データの変換
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV5211.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV5211.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As v4.DataObjectV5211.Device.UserAuth.CUserInfo
            ' Fills dest, or a new CUserInfo when dest is Nothing, and returns it; a Nothing
            ' source returns Nothing. AuthUserSetting is always replaced with a new object, while
            ' AuthCounter is replaced only when source has one, so an existing dest otherwise
            ' keeps its previous counter.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New v4.DataObjectV5211.Device.UserAuth.CUserInfo
            Dim i As Integer
            With dest
                ' AuthUserSetting
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                ' UserAuthData
                If source.UserAuthData IsNot Nothing Then
                    ' Unlike the other parts, UserAuthData is not recreated: fields are written
                    ' into the object dest already holds, so dest.UserAuthData must be non-Nothing
                    ' whenever source has one.
                    With .UserAuthData
                        ' Card data is copied only for the "CardAuth" method with a "Felica",
                        ' "Mifare" or "Hid" card type; any other method or card type leaves every
                        ' field of dest.UserAuthData as it was, including when dest is an existing
                        ' entry passed by MoveCollection.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                Select Case (source.UserAuthData.CardType)
                                    Case "Felica", "Mifare", "Hid"
                                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                        .AuthNo = source.UserAuthData.AuthNo
                                        .AuthDataSize = source.UserAuthData.AuthDataSize
                                        .AuthData = source.UserAuthData.AuthData
                                        .CardType = source.UserAuthData.CardType
                                End Select
                        End Select
                    End With
                End If

                ' AuthCounter
                If source.AuthCounter IsNot Nothing Then
                    ' The five counter lists are rebuilt as new collections of new counter
                    ' objects, so no counter entry is shared with source; each source list must be
                    ' non-Nothing because its Count is read.
                    .AuthCounter = New v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        ' 情報
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        ' TotalCounterList
                        i = 0
                        .TotalCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        ' CopyCounterList
                        .CopyCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        ' PrintCounterList
                        .PrintCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        ' ScanFaxCounterList
                        .ScanFaxCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        ' TotalSizeCounterList
                        .TotalSizeCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' EditFlag
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                ' IsExecuteCounterClear
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' AuthUserSettingの変換
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
            ' Returns dest, creating it when the caller's variable is Nothing; being ByRef, the
            ' new object is written back to that variable. source with its ColorSend and
            ' FunctionLimit must be non-Nothing, and dest must already hold ColorSend and
            ' FunctionLimit objects, since they are written into without being created.
            If dest Is Nothing Then dest = New v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                ' FunctionLimit
                With .FunctionLimit
                    ' The print, scan, copy and fax values copied here are overwritten below; only
                    ' IsEnablePrintSend and IsEnableScanToUsb keep the values copied from source.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                End With

                With source.FunctionLimit
                    ' Each of the four permissions becomes False only when its string field equals
                    ' "Off" and True otherwise. Example: EnablePrint2 "On" gives True, "Off" gives
                    ' False, and Nothing also gives True, because VB string equality treats
                    ' Nothing as an empty string.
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

                    ' ColorSend.IsSend is set True unconditionally, replacing the value copied
                    ' from source above.
                    dest.ColorSend.IsSend = True
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' TypeCounterの変換
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            ' Copies CounterType and Count, creating dest when it is Nothing; ConvertItem always
            ' passes Nothing, so each call returns a new object.
            If dest Is Nothing Then dest = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' SizeCounterの変換
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            ' Copies SizeCode and Count with the same create-when-Nothing rule as
            ' ConvertTypeCounter.
            If dest Is Nothing Then dest = New v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
