' Converts user-auth user records from the V401 data objects into the V5211 ones, either as a new
' collection or by overwriting chosen entries of an existing one. CreateCollection and
' MoveCollection send each record through ConvertItem. ConvertItem converts the user setting
' through ConvertAuthUserSetting, copies card authentication data and rebuilds the counter lists
' through ConvertTypeCounter and ConvertSizeCounter. The CAppOption argument is handed down
' unchanged and is read only in ConvertAuthUserSetting, where it decides whether an enabled
' function becomes colour or black-only. All members are Shared and keep no state between calls.
Imports Microsoft.VisualBasic

Imports System

Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V401tov5211.Common.CCommon

Namespace V401tov5211.UserAuth

    Public Class CUser

        ''' <summary>
        ''' Builds one V5211 entry per source item, in source order, passing oAppOption to each
        ''' conversion. A Nothing source item is added as a Nothing entry, because ConvertItem
        ''' returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection

            Dim oItem As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection

            For Each oItem In sourceList
                destList.Add(CUser.ConvertItem(oItem, Nothing, oAppOption))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Pairs records by order in the same way as CTrack.MoveCollection and returns the number
        ''' written. Example: with start 0, destination flags Modified, Appended and other give
        ''' slots {0, 1}. Source flags other and Appended then write only source 1, into item 0.
        ''' Slot 1 keeps its old contents and the method returns 1.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As Integer

            Dim i, j, c As Integer
            ' Holds the destination indexes flagged Appended or Modified, in ascending order, and
            ' grows by one element per match. It stays Nothing when there is no match, which the j
            ' > 0 check guards.
            Dim intEdit() As Integer = Nothing

            Dim oSource As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo
            Dim oDest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection = destList

            j = 0
            c = 0

            With oDest
                ' When intStartIndex is not below Count, nothing is scanned and 0 is returned.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                                ReDim Preserve intEdit(j)
                                intEdit(j) = i
                                j = j + 1
                            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve intEdit(j)
                                intEdit(j) = i
                                j = j + 1
                        End Select
                    Next
                    If j > 0 Then
                        For Each oSource In sourceList
                            ' Ends the walk as soon as every recorded slot has been filled.
                            If c >= j Then Exit For
                            Select Case oSource.EditFlag
                                ' Source items with any other flag neither get written nor use up
                                ' a slot.
                                Case DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' The existing destination item is passed as dest and filled
                                    ' through that reference, so the return value is not needed.
                                    ConvertItem(oSource, .Item(intEdit(c)), oAppOption)
                                    c = c + 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return c

        End Function

        ''' <summary>
        ''' Fills dest from source and returns it, creating a new V5211 item when dest is Nothing. A
        ''' Nothing source returns Nothing and leaves dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo, _
            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo

            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo
            End If

            Dim i As Integer

            With dest
                ' The setting is always rebuilt as a new object, because Nothing is passed as the
                ' target.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then
                    ' Unlike AuthCounter, UserAuthData is written into the object dest already
                    ' holds rather than replaced. Only the "CardAuth" method copies anything; any
                    ' other method leaves every field of dest's UserAuthData, including its
                    ' method, as it was.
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

                ' Without a source counter, dest keeps its existing AuthCounter; otherwise a new
                ' one replaces it.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        i = 0
                        ' Each of the five lists is a new collection filled in source index order,
                        ' so the old entries on dest are dropped.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' GetEditFlag from the imported Common.CCommon maps the flag between the two
                ' versions' separate enum types.
                .EditFlag = GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies identity, contact, password, track and icon fields, then derives the V5211
        ''' track-sync and function-limit strings. Source and its nested FunctionLimit and ColorSend
        ''' are read without a Nothing check. Because dest is ByRef, a Nothing variable passed by a
        ''' caller also receives the new object.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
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

                ' This reads the TrackName just copied onto dest. A name such as "Sales" gives
                ' "On", while Nothing or an empty string gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' FunctionLimit is written in place on dest. The six flags are copied as they are,
                ' and four of them also get a string counterpart below.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' Print, scan, copy and fax send follow one rule. A disabled function gives
                    ' "Off", and an enabled one gives "All" when BulkFunctionConvertTrueIsColor is
                    ' set, otherwise "BlackOnly". For example, copy enabled with the option off
                    ' yields "BlackOnly". oAppOption is read only for enabled functions, and
                    ' print-send and scan-to-USB get no string counterpart.
                    If source.FunctionLimit.IsEnablePrint Then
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

                ' Unlike CTrack.ConvertTrackSetting, the colour-send flag is only copied here and
                ' has no effect on the function-limit strings.
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies counter type and count into dest, creating it when it is Nothing. The code is the
        ''' same as CTrack.ConvertTypeCounter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter _
            ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies size code and count into dest, creating it when it is Nothing. Source is read
        ''' without a Nothing check.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter _
            ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class

End Namespace
