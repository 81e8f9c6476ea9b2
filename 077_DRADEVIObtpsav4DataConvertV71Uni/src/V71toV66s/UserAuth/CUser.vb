Imports SrcUser = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV66s.Common

Imports DestUser = DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth
Imports DestParam = DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V71toV66s.UserAuth
    ''' <summary>
    ''' Shared converters from the V71 user-auth objects to the V66s ones. Each Convert method fills
    ''' the destination it is given, or creates one when Nothing is passed, and returns that object.
    ''' </summary>
    Public Class CUser

        '===================================================================
        ' Name          : CreateCollection
        ' Content       : Create a collection of user infomation
        ' Arguments     : CUserInfoCollection List of user information
        '               : CAppOption oAppOption
        ' Returns       : CUserInfoCollection
        ' Comment       : 
        '===================================================================
        Public Shared Function CreateCollection(ByVal sourceList As SrcUser.CUserInfoCollection, ByVal oAppOption As CAppOption) As DestUser.CUserInfoCollection
            ' Every source item is converted into a new destination item, whatever its EditFlag,
            ' and the source order is kept. A Nothing item in sourceList adds Nothing to the list,
            ' because ConvertItem returns Nothing for it.
            Dim destList As New DestUser.CUserInfoCollection

            ' Convert user list.
            For Each userInfo As SrcUser.CUserInfo In sourceList

                ' Converts user info.
                destList.Add(ConvertItem(userInfo, Nothing, oAppOption))

            Next

            ' Return result.
            Return destList

        End Function

        '===================================================================
        ' Name          : MoveCollection
        ' Content       : Move collection to another collection.
        ' Arguments     : sourceList - list of input user infomation
        '               : destList - list of output user infomation
        '               : intStartIndex - Start index of destList.Items
        '               : 呼び出し元で10項目とか、指定する動的処理を入れるので、
        '               : 呼び出し元でリスト要素に対して動的に要素の位置指定をしたい.
        '               : 既存の全コレクションと整合取りたいので、Start Indexが必要.
        '               : 登録時にはCreateCollectionを呼んでアイテムの位置まで再定義すれば、
        '               : この処理を呼ばなくてよいため、登録時は修正不要.
        '               : CAppOption oAppOption
        ' Returns       : Long amount item was moved
        ' Comment       : 
        '===================================================================
        Public Shared Function MoveCollection(ByVal sourceList As SrcUser.CUserInfoCollection, _
                                              ByRef destList As DestUser.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) As Integer

            ' Declare variable.
            Dim index As Integer
            ' cnt counts the destination slots collected, and idx counts the source items written
            ' into them. The return value is idx.
            Dim cnt As Integer = 0
            Dim idx As Integer = 0
            ' This array holds the destList positions, from intStartIndex onward, that may be
            ' overwritten. It grows by one for each matching slot.
            Dim idxArr() As Integer = Nothing

            ' Check if start index is within destination collection.
            If intStartIndex < destList.Count Then
                ' Loop for all item in destination collection.
                For index = intStartIndex To destList.Count - 1
                    ' Check if recived user info is for Add user.
                    Select Case destList(index).EditFlag
                        ' Only items flagged Add or Update are reused as targets. All other
                        ' destination items are left untouched.
                        Case DestCommon.CEnumDefine.EEditFlag.Appended, DestCommon.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve idxArr(cnt)
                            idxArr(cnt) = index
                            cnt += 1
                        Case Else
                    End Select
                Next

                ' The source items with None, Add or Update are paired with the collected slots in
                ' order; those beyond the slots are not written.
                If cnt > 0 Then
                    For Each userInfo As SrcUser.CUserInfo In sourceList
                        Select Case userInfo.EditFlag
                            Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Appended, SrcCommon.CEnumDefine.EEditFlag.Modified
                                ' The result is not stored, because ConvertItem fills the existing
                                ' destList item in place.
                                If idx >= cnt Then Exit For
                                ConvertItem(userInfo, destList(idxArr(idx)), oAppOption)
                                idx += 1
                            Case Else
                        End Select
                    Next
                End If
            End If

            ' Return result.
            Return idx

        End Function

        '===================================================================
        ' Name          : ConvertItem
        ' Content       : Convert one item.
        ' Arguments     : CUserInfo user infomation
        '               : CAppOption oAppOption
        ' Returns       : CUserInfo user infomation
        ' Comment       : 
        '===================================================================
        Public Shared Function ConvertItem(ByVal source As SrcUser.CUserInfo, ByVal dest As DestUser.CUserInfo, ByVal oAppOption As CAppOption) As DestUser.CUserInfo
            ' Declare variable.
            Dim index As Integer
            Dim i As Integer
            ' Example for MoveCollection: with Count 5 and intStartIndex 4, the check above fails,
            ' nothing is converted and 0 is returned.
            Dim userReferLicenceGroup As DestParam.CUserReferLicenceGroup
            Dim userInfo As DestUser.CUserInfo

            ' Check if recived object is not null.
            If source Is Nothing Then
                ' Return null value.
                Return Nothing
            End If

            ' Check if destination is null.
            If dest Is Nothing Then
                ' Create new instance.
                dest = New DestUser.CUserInfo
            End If

            ' Copy user information data.
            userInfo = dest
            ' userInfo and dest refer to the same object, so the value returned at the end is the
            ' filled object.
            With userInfo

                ' Set data items.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then
                    ' UserAuthData is not created here, so the destination must already hold an
                    ' instance.
                    With userInfo.UserAuthData

                        ' Only card authentication data is copied. For any other method, the
                        ' destination UserAuthData keeps its prior values. The CardAuthData copy
                        ' below must follow the AuthUserSetting replacement above, or it would be
                        ' overwritten.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            ' Copy data
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' CardAuth Setting
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If

                    End With
                End If


                ' When the source has no AuthCounter, the destination counters are left as they
                ' were.
                If source.AuthCounter IsNot Nothing Then

                    ' Initialize.
                    .AuthCounter = New DestParam.CAuthCounter

                    With .AuthCounter

                        ' Set data.
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        ' Copy TotalCounterList.
                        index = 0
                        ' Each counter list is rebuilt from scratch, so counters already on dest
                        ' are dropped. Every source list must be non-Nothing, and an empty list
                        ' gives an empty result.
                        .TotalCounterList = New DestParam.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                        Next

                        ' Copy CopyCounterList.
                        .CopyCounterList = New DestParam.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                        Next

                        ' Copy PrintCounterList.
                        .PrintCounterList = New DestParam.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                        Next

                        ' Copy ScanFaxCounterList.
                        .ScanFaxCounterList = New DestParam.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        ' Copy TotalSizeCounterList.
                        .TotalSizeCounterList = New DestParam.CSizeCounterCollection
                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                        Next

                    End With
                End If

                ' Copy ReferLevelSetting.
                With userInfo.AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' This reads through source.AuthUserSetting.ReferLicence, so that chain
                    ' must not be Nothing.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With


                ' Initialize.
                With userInfo.AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty groups are appended, numbered "1" to "20" as strings. No source
                    ' group data is read, so each group carries only its number.
                    For i = 1 To 20
                        userReferLicenceGroup = New DestParam.CUserReferLicenceGroup
                        userReferLicenceGroup.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(userReferLicenceGroup)
                    Next
                End With

                ' Set data.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        '１次元データ Function
        '===================================================================
        ' Name          : ConvertAuthUserSetting
        ' Content       : Convert an object.
        ' Arguments     : CAuthUserSetting sourcelist - list of input user infomation
        '               : CAuthUserSetting destlist - list of output user information
        '               : CAppOption oAppOption
        ' Returns       : CAuthUserSetting list of output user information
        ' Comment       : 
        '===================================================================
        Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParam.CAuthUserSetting, ByRef dest As DestParam.CAuthUserSetting, ByVal oAppOption As CAppOption) As DestParam.CAuthUserSetting
            ' Check if recived object is not null.
            If dest Is Nothing Then
                ' Initialize value.
                dest = New DestParam.CAuthUserSetting
            End If

            ' Set Data.
            With dest

                ' Setting data.
                .AuthNo = source.AuthNo
                ' Every field is read from source without a Nothing check, so source and each
                ' nested object it uses must exist. The nested destination objects (TotalPrint,
                ' BwPrint and so on) are written into, not created, so they must already exist on
                ' dest.
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID
                .AccountStop = source.AccountStop

                ' Copy TotalPrint.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' Copy BwPrint.
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                ' Copy ColorPrint.
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' Copy Color Send
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' Copy FunctionLimit.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' Copy, Print and PrintSend limits go through the V71-to-V66s print
                    ' conversion, which depends on oAppOption. Scan and FaxSend on the two lines
                    ' that follow are copied unchanged.
                    .EnableCopy2 = CCommon.ConvertFunctionLimitV71toV66sforPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = CCommon.ConvertFunctionLimitV71toV66sforPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = CCommon.ConvertFunctionLimitV71toV66sforPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' Copy BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest

        End Function

        '===================================================================
        ' Name          : ConvertTypeCounter
        ' Content       : Convert an object.
        ' Arguments     : CTypeCounter sourcelist - list of input user infomation
        '               : CTypeCounter destlist - list of output user information
        ' Returns       : CTypeCounter list of output user information
        ' Comment       : 
        '===================================================================
        Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, ByRef dest As DestParam.CTypeCounter) As DestParam.CTypeCounter

            ' Check if recived object is not null.
            If dest Is Nothing Then
                ' Initialize value.
                dest = New DestParam.CTypeCounter
            End If

            ' Set Data.
            With dest

                ' Setting data.
                .CounterType = source.CounterType
                ' dest is ByRef, so a caller passing a variable set to Nothing gets the new
                ' instance back in that variable. source must not be Nothing.
                .Count = source.Count

            End With

            Return dest

        End Function

        '===================================================================
        ' Name          : ConvertSizeCounter
        ' Content       : Convert an object.
        ' Arguments     : CSizeCounter sourcelist - list of input user infomation
        '               : CSizeCounter destlist - list of output user information
        ' Returns       : CSizeCounter list of output user information
        ' Comment       : 
        '===================================================================
        Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, ByRef dest As DestParam.CSizeCounter) As DestParam.CSizeCounter

            ' Check if recived object is not null.
            If dest Is Nothing Then
                ' Initialize value.
                dest = New DestParam.CSizeCounter
            End If

            ' Set Data.
            With dest

                ' Setting data.
                .SizeCode = source.SizeCode
                ' As with type counters, source must not be Nothing, and a dest passed as Nothing
                ' is replaced by a new instance.
                .Count = source.Count

            End With

            Return dest

        End Function

    End Class
End Namespace
