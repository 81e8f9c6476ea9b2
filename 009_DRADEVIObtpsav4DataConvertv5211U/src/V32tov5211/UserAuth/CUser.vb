' Converts user-authentication records from the v3.2 data objects into the v5211 ones.
' CreateCollection builds a new collection by running ConvertItem on every source entry.
' MoveCollection instead writes converted source entries into existing destination entries chosen
' by their edit flags. ConvertItem does the per-user work and passes the nested parts to
' ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter, each of which fills the given
' destination or creates one when it is Nothing. The only outside input that changes the result is
' the BulkFunctionConvertTrueIsColor option, which decides how enabled functions map to the
' colour-mode strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V32tov5211.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Each source entry yields one output entry in the same order. Because ConvertItem returns
        ''' Nothing for a Nothing source, such an entry is added as Nothing rather than dropped.
        ''' </summary>
        Public Shared Function CreateCollection( _
             ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
             ByVal oAppOption As CAppOption) As CUserInfoCollection

            Dim outputCollection As CUserInfoCollection = New CUserInfoCollection

            Dim d As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo

            For Each d In sourceList
                outputCollection.Add(ConvertItem(d, Nothing, oAppOption))
            Next

            Return outputCollection
        End Function

        ''' <summary>
        ''' Overwrites existing destination entries in place instead of adding new ones, and returns
        ''' how many were converted. destList itself is never replaced; only the objects it holds
        ''' are changed.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As CUserInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As CAppOption) As Integer

            Dim i As Integer
            ' Starts as an empty array and collects the destination indexes that may receive data,
            ' growing by one element each time such an index is found.
            Dim c(-1) As Integer
            Dim iCopyIndex As Integer = 0
            Dim iCopyToIndex As Integer = 0

            Dim d1 As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo
            Dim d2 As CUserInfo

            ' Nothing is converted and 0 is returned unless intStartIndex is at most destList.Count
            ' - 1, so a start index beyond the last entry leaves destList untouched.
            If intStartIndex <= destList.Count - 1 Then
                For i = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                            ReDim Preserve c(iCopyIndex)
                            c(iCopyIndex) = i
                            iCopyIndex += 1
                        Case Else
                            'skip these items as these items not converted in module destlist
                    End Select

                Next

                ' Worked example: destList has five entries, intStartIndex is 2, and indexes 2 to
                ' 4 are flagged Appended, another flag, and Modified, so c becomes {2, 4}. If
                ' three source entries carry a matching flag, the first two are converted into
                ' destList(2) and destList(4), the third is skipped, and 2 is returned.
                If iCopyIndex > 0 Then
                    For Each d1 In sourceList
                        Select Case d1.EditFlag
                            ' Source items flagged Add, Update or Delete are paired one by one, in
                            ' order, with the collected destination indexes. Once the collected
                            ' indexes are used up, the remaining source items are skipped.
                            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                                If iCopyToIndex >= iCopyIndex Then Exit For
                                d2 = destList(c(iCopyToIndex))
                                ' The return value is ignored because d2 is the object held in
                                ' destList, and ConvertItem fills it directly. This also
                                ' overwrites its EditFlag with the mapped source flag.
                                ConvertItem(d1, d2, oAppOption)
                                iCopyToIndex += 1
                        End Select
                    Next
                End If

            End If
            ' This is 0 when no destination index qualified or no source entry had a matching
            ' flag.
            Return iCopyToIndex
        End Function

        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, _
            ByVal dest As CUserInfo, _
            ByVal oAppOption As CAppOption) As CUserInfo

            ' A Nothing source gives Nothing even when dest was supplied, and dest is left
            ' unchanged.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New CUserInfo
            With dest
                If Not source.AuthUserSetting Is Nothing Then
                    ' AuthUserSetting is always replaced by a newly built object rather than
                    ' updated in place, so no values from an earlier dest setting survive.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If
                If Not source.UserAuthData Is Nothing Then
                    ' Unlike AuthUserSetting, the UserAuthData object already on dest is filled in
                    ' place, so dest must already hold one.
                    With .UserAuthData
                        ' For biometric data nothing is copied, so the destination keeps whatever
                        ' authentication data it had before.
                        If Not source.UserAuthData.DeviceAuthMethod = "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If

                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' The counter block is rebuilt from scratch. Each of the five lists becomes a
                    ' new collection with one converted entry per source entry, and an empty
                    ' source list gives an empty collection.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim iLoop As Integer = 0
                        .TotalCounterList = New CTypeCounterCollection
                        For iLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(iLoop), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection
                        For iLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(iLoop), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection
                        For iLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(iLoop), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For iLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(iLoop), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection
                        For iLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(iLoop), Nothing))
                        Next

                    End With
                End If

                ' The edit flag is translated between the two enum sets by CCommon.GetEditFlag
                ' rather than copied directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function


        ''' <summary>
        ''' Fills dest, creating it when it is Nothing; because dest is ByRef, the caller's variable
        ''' receives the new object. The boolean function limits are copied unchanged and are also
        ''' turned into the newer string modes.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting( _
               ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
             ByRef dest As CAuthUserSetting, _
             ByVal oAppOption As CAppOption) As CAuthUserSetting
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
                ' SynchronizedTrack is derived rather than copied: an empty or missing track name
                ' gives Off, and any other name gives On.
                If String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "Off"
                Else
                    .SynchronizedTrack = "On"
                End If

                ' FunctionLimit and ColorSend are written into the objects dest already holds
                ' rather than replaced.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' When the option is off, the print mode depends on source.BwPrint.IsPrint; if
                    ' that is False, the mode is not set and keeps its earlier value. For example,
                    ' IsEnablePrint True, option False and IsPrint False leaves EnablePrint2
                    ' unchanged, while IsPrint True gives BlackOnly.
                    If source.FunctionLimit.IsEnablePrint = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            If (source.BwPrint.IsPrint = True) Then .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Scan and fax send ignore BwPrint. An enabled function becomes All when the
                    ' option is set and BlackOnly otherwise, and a disabled one becomes Off.
                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy follows the same rule as print and also checks BwPrint.IsPrint, so with
                    ' the option off and IsPrint False, EnableCopy2 keeps its earlier value.
                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            If source.BwPrint.IsPrint = True Then .EnableCopy2 = "BlackOnly"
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
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the type and count into dest, creating it when it is Nothing. ConvertItem always
        ''' passes Nothing, so each of its calls yields a new counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As CTypeCounter) As CTypeCounter

            If dest Is Nothing Then dest = New CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter for the per-size counters, which are
        ''' keyed by SizeCode.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As CSizeCounter) As CSizeCounter

            If dest Is Nothing Then dest = New CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function


    End Class
End Namespace
