' Converts version 5.3 user records into version 3.1 user records, covering authentication
' settings, card data and usage counters. CreateCollection and MoveCollection both route each item
' through ConvertItem. ConvertItem builds the settings with ConvertAuthUserSetting and the
' counters with ConvertTypeCounter and ConvertSizeCounter. The application option flows down to
' ConvertAuthUserSetting, where it decides how a black-only function permission maps onto the
' version 3.1 boolean switches. Option Strict On rules out implicit narrowing conversions in all
' of these assignments.
Option Strict On

Imports DRADEVIO.bt.psa.v3

Namespace V53toV31.UserAuth
    Public Class CUser

#Region "変換"

        ''' <summary>
        ''' v5.3.0→v3.1.0ユーザー情報コレクションへデータ変換を行う
        ''' </summary>
        ''' <param name="sourceList">ユーザー情報コレクション</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>ユーザー情報コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV31.Device.UserAuth.CUserInfoCollection

            ' Produces one entry per source item, in order, and a Nothing item gives a Nothing
            ' entry. sourceList itself must be set; the device converter checks this before
            ' calling.
            Dim destList As New DataObjectV31.Device.UserAuth.CUserInfoCollection
            For Each oItem As DataObjectV53.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(oItem, Nothing, oAppOption))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' v5.3.0→v3.1.0へコレクションの移送を行う
        ''' </summary>
        ''' <param name="sourceList">ユーザー情報コレクション</param>
        ''' <param name="destList">v3.1.0ユーザー情報コレクション</param>
        ''' <param name="intStartIndex">v3.1.0インデックス</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>v3.1.0インデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV31.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim arrAdd() As Integer = Nothing
            Dim intAddCount As Integer = 0
            Dim intCurrentIndex As Integer = 0

            ' Nothing is scanned unless intStartIndex is at most the last index, so a start at or
            ' past Count leaves destList untouched and returns 0.
            If intStartIndex < destList.Count Then
                ' Only destination entries flagged Appended or Modified become slots here, whereas
                ' the track converter picks Registered or Modified. Example: with start index 1
                ' and flags Deleted, Modified, Registered, Appended, the slots are 1 and 3.
                For iCnt As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(iCnt).EditFlag
                        Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve grows arrAdd by one element for each slot, so the
                            ' indices stay in ascending order.
                            ReDim Preserve arrAdd(intAddCount)
                            arrAdd(intAddCount) = iCnt
                            intAddCount += 1
                    End Select
                Next
                If intAddCount > 0 Then
                    ' Source items flagged Add, Modify or DeleteAndAdd are paired by position with
                    ' the collected slots. The nth such item overwrites the nth Add/Modify entry
                    ' at or after intStartIndex, each taking the next index from arrAdd. Once
                    ' intAddCount slots are filled, the loop stops.
                    For Each oItem As DataObjectV53.Device.UserAuth.CUserInfo In sourceList
                        ' Only source items flagged Appended or Modified are taken. Registered,
                        ' Deleted and other items are skipped without using up a slot.
                        Select Case oItem.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The check sits inside the match, so surplus source items end the
                                ' loop as soon as every slot is filled.
                                If intCurrentIndex >= intAddCount Then Exit For
                                ConvertItem(oItem, destList(arrAdd(intCurrentIndex)), oAppOption)
                                intCurrentIndex += 1
                        End Select
                    Next 'oItem
                End If
            End If

            ' Returns the number of destination entries overwritten, which is at most the slot
            ' count. It is 0 when the start index is out of range or nothing matches.
            Return intCurrentIndex
        End Function

        ''' <summary>
        ''' v5.3.0→v3.1.0オブジェクトのコピーを行う
        ''' </summary>
        ''' <param name="source">v5.3.0オブジェクト</param>
        ''' <param name="dest">v3.1.0オブジェクト</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>v3.1.0オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV31.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV31.Device.UserAuth.CUserInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV31.Device.UserAuth.CUserInfo
            End If

            With dest

                ' AuthUserSetting is always rebuilt as a new object because Nothing is passed, so
                ' the card data and refer licence written below land on that new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    ' dest's own UserAuthData is written into, not replaced, so it must already
                    ' exist. Data is copied only for card authentication with a Felica or Mifare
                    ' card. Any other method or card type leaves UserAuthData as it was, and the
                    ' card data on AuthUserSetting is then not copied either.
                    With .UserAuthData
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"

                                Select Case source.UserAuthData.CardType
                                    Case "Felica", "Mifare"

                                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                        .AuthNo = source.UserAuthData.AuthNo
                                        .AuthDataSize = source.UserAuthData.AuthDataSize
                                        .AuthData = source.UserAuthData.AuthData
                                        .CardType = source.UserAuthData.CardType

                                        'V3.1.0の場合はあとでAuthMethodProcessを利用して書き込む必要はない。
                                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                                End Select
                        End Select
                    End With
                End If

                ' A new counter object replaces any existing one, while a reused dest with no
                ' source counter keeps its own. Each list is rebuilt by index, so the source lists
                ' must be non-null; an empty one gives an empty collection.
                If Not source.AuthCounter Is Nothing Then
                    dest.AuthCounter = New DataObjectV31.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0
                        .TotalCounterList = New DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV31.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' The refer level comes straight from the source, whose
                ' AuthUserSetting.ReferLicence must be set. It is written to the ReferLicence of
                ' the AuthUserSetting built above.
                With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' No group data is read from the source. Instead, twenty fixed entries with
                    ' ReferGroupNo "1" to "20" are appended to whatever list the new
                    ' AuthUserSetting starts with.
                    For i As Integer = 1 To 20
                        Dim oLicence As New DataObjectV31.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oLicence.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(oLicence)
                    Next
                End With

                ' The edit flag goes through the shared mapper, so an unmapped value becomes the
                ' version 3.1 enum default.
                .EditFlag = common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With


            Return dest
        End Function

#End Region

#Region "私有変数からプロパティへの変換"

        ''' <summary>
        ''' AuthUserSettingのコピーを行う
        ''' </summary>
        ''' <param name="source">AuthUserSettingオブジェクト</param>
        ''' <param name="dest">AuthUserSettingオブジェクト</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>AuthUserSettingオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting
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

                With .FunctionLimit

                    ' These boolean copies are provisional. Every switch except IsEnableBox is
                    ' overwritten below from the matching string setting.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint

                    .IsEnableScan = source.FunctionLimit.IsEnableScan

                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend

                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy

                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend

                    .IsEnableBox = source.FunctionLimit.IsEnableBox


                    With source.FunctionLimit

                        ' Each string setting maps the same way: "All" gives True, and "BlackOnly"
                        ' gives the value of the option's BulkFunctionConvertBluckOnlyIsTrue.
                        ' Anything else gives False, including Nothing, which Select Case compares
                        ' as an empty string. Example: EnablePrint2 "BlackOnly" with the option
                        ' False disables printing even if IsEnablePrint was True. oAppOption is
                        ' read only in the "BlackOnly" branches.
                        Select Case .EnablePrint2
                            Case "BlackOnly"
                                If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                    dest.FunctionLimit.IsEnablePrint = True
                                Else
                                    dest.FunctionLimit.IsEnablePrint = False
                                End If
                            Case "All"
                                dest.FunctionLimit.IsEnablePrint = True
                            Case Else
                                dest.FunctionLimit.IsEnablePrint = False
                        End Select

                        Select Case .EnablePrintSend2
                            Case "BlackOnly"
                                If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                    dest.FunctionLimit.IsEnablePrintSend = True
                                Else
                                    dest.FunctionLimit.IsEnablePrintSend = False
                                End If
                            Case "All"
                                dest.FunctionLimit.IsEnablePrintSend = True
                            Case Else
                                dest.FunctionLimit.IsEnablePrintSend = False
                        End Select

                        Select Case .EnableCopy2
                            Case "BlackOnly"
                                If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                    dest.FunctionLimit.IsEnableCopy = True
                                Else
                                    dest.FunctionLimit.IsEnableCopy = False
                                End If
                            Case "All"
                                dest.FunctionLimit.IsEnableCopy = True
                            Case Else
                                dest.FunctionLimit.IsEnableCopy = False
                        End Select

                        Select Case .EnableScan2
                            Case "BlackOnly"
                                If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                    dest.FunctionLimit.IsEnableScan = True
                                Else
                                    dest.FunctionLimit.IsEnableScan = False
                                End If
                            Case "All"
                                dest.FunctionLimit.IsEnableScan = True
                            Case Else
                                dest.FunctionLimit.IsEnableScan = False
                        End Select

                        Select Case .EnableFaxSend2
                            Case "BlackOnly"
                                If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                    dest.FunctionLimit.IsEnableFaxSend = True
                                Else
                                    dest.FunctionLimit.IsEnableFaxSend = False
                                End If
                            Case "All"
                                dest.FunctionLimit.IsEnableFaxSend = True
                            Case Else
                                dest.FunctionLimit.IsEnableFaxSend = False
                        End Select

                        ' Whatever the strings and the copied values say, color sending, color
                        ' printing and black-and-white printing all end up enabled for the user.
                        dest.ColorSend.IsSend = True
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    End With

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

        '******************************************************************
        'ExternalServerAuthData
#Region "ExternalServerAuthData"
        '当版数ではExternalServerAuth機能を利用しないため、処理を行わない
#End Region

        ''' <summary>
        ''' Copies counter type and count into dest, or into a fresh object when dest is Nothing.
        ''' ConvertItem always passes Nothing for dest, so each list entry is new. source must not
        ''' be Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With


            Return dest
        End Function

        ''' <summary>
        ''' Same pattern for size counters, copying size code and count; source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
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
