' Converts authenticated user records from the DataObjectV345 model to the DataObjectV5211 model.
' CreateCollection builds a new destination list, and MoveCollection refills reusable slots of an
' existing one; both pass each record to ConvertItem together with the CAppOption object.
' ConvertItem rebuilds the user setting through ConvertAuthUserSetting, copies card authentication
' data, rebuilds the counter lists through ConvertTypeCounter and ConvertSizeCounter, and maps the
' edit flag with GetEditFlag from the imported CCommon module. Only ConvertAuthUserSetting reads
' the option object, to decide whether an enabled function becomes All or BlackOnly.
Imports System
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V345tov5211.Common.CCommon

Namespace V345tov5211.UserAuth
    ''' <summary>
    ''' Class to convert user object from v3.4.5 to v5.2.1.1 
    ''' </summary>
    Public Class CUser

#Region "User"
        ''' <summary>
        ''' Create collection of object
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV5211.Device.UserAuth.CUserInfoCollection
            ' Produces one destination entry per source user, in enumeration order. Each entry is
            ' a new object because Nothing goes in as dest, and a Nothing source user adds the
            ' Nothing that ConvertItem returns.
            Dim oDestReval As New DataObjectV5211.Device.UserAuth.CUserInfoCollection
            For Each oItem As DataObjectV345.Device.UserAuth.CUserInfo In sourceList
                oDestReval.Add(ConvertItem(oItem, Nothing, oAppOption))
            Next
            Return oDestReval
        End Function

        ''' <summary>
        ''' Move data from source collection to dest collection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList">DataObjectV5211.Device.UserAuth.CUserInfoCollection()</param>
        ''' <param name="intStartIndex"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV5211.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim i, c As Integer
            Dim intListIndex() As Integer = Nothing
            c = 0
            Dim intDestCount As Integer = 0
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    ' Only destination slots at or after intStartIndex that are flagged Deleted or
                    ' Registered are recorded as writable; all other slots are left alone.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else : Continue For
                        End Select
                        ' The index array grows by one per matching slot and ends with c entries
                        ' in ascending order; it remains Nothing when c stays 0.
                        ReDim Preserve intListIndex(c)
                        intListIndex(c) = i
                        c = c + 1
                    Next

                    ' Without a writable slot, the source list is never enumerated and 0 is
                    ' returned.
                    If c > 0 Then
                        For Each oItem As DataObjectV345.Device.UserAuth.CUserInfo In sourceList
                            Select Case oItem.EditFlag
                                ' Only Deleted, Registered and Appended source users are moved;
                                ' others are skipped without using a slot.
                                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                                    ' Stops after c users are moved, so extra qualifying source
                                    ' users are dropped and the result is at most c.
                                    If intDestCount >= c Then Exit For
                                    ' Overwrites the slot object in place, pairing the n-th
                                    ' qualifying user with the n-th writable slot. Example: with
                                    ' start index 0 and five slots flagged Registered, other,
                                    ' other, Deleted, other, slots 0 and 3 are writable. If the
                                    ' source users are flagged other, Appended, Registered,
                                    ' Deleted, the Appended and Registered users go into slots 0
                                    ' and 3, and the loop exits at the Deleted one, returning 2.
                                    Call CUser.ConvertItem(oItem, .Item(intListIndex(intDestCount)), oAppOption)
                                    intDestCount = intDestCount + 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return intDestCount
        End Function

        ''' <summary>
        ''' Convert items
        ''' </summary>
        ''' <param name="source">DataObjectV345.Device.UserAuth.CUserInfo()</param>
        ''' <param name="dest">DataObjectV5211.Device.UserAuth.CUserInfo()</param>
        ''' <returns>DataObjectV5211.Device.UserAuth.CUserInfo()</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV5211.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV5211.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing without touching dest.
            If source Is Nothing Then Return Nothing
            ' A passed dest is modified and returned; otherwise a new user object is built.
            If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.CUserInfo
            Dim i As Integer
            With dest
                ' The user setting is always replaced by a new object built from the source, so a
                ' reused slot's old setting is discarded.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    ' Writes through the destination's existing UserAuthData object rather than
                    ' creating one, so dest must already hold it.
                    With .UserAuthData
                        ' Card data is copied only when the source method equals CardAuth. For any
                        ' other method, the destination's auth data stays as it was, which on a
                        ' reused slot means the previous occupant's values.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If
                    End With
                End If

                ' Without a source counter, dest.AuthCounter is left unchanged. With one, a new
                ' counter object replaces it, so old counts never mix with the source's.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New DataObjectV5211.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0
                        'Convert TotalCounterList
                        .TotalCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is rebuilt entry by entry in source order; an empty
                        ' source list yields an empty destination list, not Nothing.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        'Convert CopyCounterList
                        .CopyCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        'Convert PrintCounterList
                        .PrintCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        'Convert ScanFaxCounterList
                        .ScanFaxCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        'Convert TotalSizeCounterList
                        .TotalSizeCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, which copies SizeCode and
                        ' Count.
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If

                ' The slot's previous flag is replaced by the source flag mapped through
                ' GetEditFlag.
                .EditFlag = GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

#End Region

#Region "AuthUserSetting"
        ''' <summary>
        ''' Convert AuthUserSetting object
        ''' </summary>
        ''' <param name="source">DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting</param>
        ''' <param name="dest">DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting</param>
        ''' <param name="oAppOption"></param>
        ''' <returns>DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a caller passing a Nothing variable also gets the new object in
            ' it; ConvertItem passes a literal Nothing and uses the return value. source must not
            ' be Nothing, and dest's FunctionLimit and ColorSend are written through rather than
            ' created.
            If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' The check reads the TrackName just copied onto dest, so SynchronizedTrack is On
                ' for any non-empty name and Off for Nothing or an empty string.
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                'FunctionLimit
                With .FunctionLimit
                    ' The six Boolean permissions are copied as they are. The four string
                    ' permissions below are derived from four of them, while IsEnablePrintSend and
                    ' IsEnableScanToUsb have no string counterpart here.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' Each function string follows one rule: a disabled function is Off, and an
                    ' enabled one is All when oAppOption.BulkFunctionConvertTrueIsColor is True
                    ' and BlackOnly otherwise. Example: IsEnablePrint True with the option False
                    ' gives EnablePrint2 BlackOnly.
                    If source.FunctionLimit.IsEnablePrint Then
                        ' The option object is read only for enabled functions, so when all four
                        ' flags are False it is never dereferenced.
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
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

                    ' Fax send uses the same rule and does not depend on ColorSend.IsSend, which
                    ' is only copied below.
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

                'ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

            End With
            Return dest
        End Function

#End Region

#Region "AuthCounter"

        ''' <summary>
        ''' Convert TypeCounter object
        ''' </summary>
        ''' <param name="source">DataObjectV345.Device.UserAuth.Parameter.CTypeCounter</param>
        ''' <param name="dest">DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter</param>
        ''' <returns>DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            ' Copies CounterType and Count only. A supplied dest is overwritten in place and
            ' returned, while a Nothing dest is replaced by a new object.
            If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert SizeCounter object
        ''' </summary>
        ''' <param name="source">DataObjectV345.Device.UserAuth.Parameter.CSizeCounter</param>
        ''' <param name="dest">DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter</param>
        ''' <returns>DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            ' Same contract as ConvertTypeCounter, with SizeCode copied in place of CounterType.
            If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

#End Region

    End Class
End Namespace
