' Converts V67 user authentication records into V64 records. CreateCollection builds a new V64
' list from every source record. MoveCollection writes edited source records over existing V64
' entries flagged Deleted or Registered. Both go through ConvertItem, which fills or creates one
' destination record. ConvertItem builds the user settings with ConvertAuthUserSetting and the
' counters with ConvertTypeCounter and ConvertSizeCounter, then maps the edit flag with the shared
' common helper.
Imports V64Common = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common
Imports V64UserAuth = DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth
Imports V64Parameter = DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter
Imports V67Common = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports V67UserAuth = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports V67Parameter = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V67toV64.UserAuth

    Public Class CUser

#Region "CollectionConvert"
        ''' <summary>
        ''' Converts each source record in order into a new V64 record, because Nothing is passed as
        ''' the destination. No record is filtered out, so an empty source gives an empty list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V67UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As V64UserAuth.CUserInfoCollection
            Dim userInfoCollection As V64UserAuth.CUserInfoCollection = New V64UserAuth.CUserInfoCollection()

            For Each userInfo As V67UserAuth.CUserInfo In sourceList
                userInfoCollection.Add(ConvertItem(userInfo, Nothing, oAppOption))
            Next userInfo

            Return userInfoCollection
        End Function
        ''' <summary>
        ''' Writes converted records into free slots of destList, starting at intStartIndex, and
        ''' returns how many were written. If intStartIndex is past the last index, nothing is
        ''' written and 0 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V67UserAuth.CUserInfoCollection, ByRef destList As V64UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' yCounter counts the destination slots found, and zCounter counts the source records
            ' written. zCounter is the return value.
            Dim i, yCounter, zCounter As Integer
            ' Holds the indexes of eligible destination slots and grows by one element per slot
            ' through ReDim Preserve. It stays Nothing when no slot is found, so it is read only
            ' when yCounter is above zero.
            Dim targetArray() As Integer = Nothing

            yCounter = 0
            zCounter = 0
            With destList
                '推定拡張されたデータを編集することはできないため、Yの個数のみカウントするので始点はオリジナルのデータ数
                If intStartIndex <= (.Count - 1) Then
                    For i = intStartIndex To (.Count - 1)
                        '編集フラグで条件分け
                        Select Case (.Item(i)).EditFlag
                            ' Only Deleted or Registered destination entries (V64 flags) become
                            ' slots. Example: with intStartIndex 2 and flags Registered, None,
                            ' Deleted at indexes 2 to 4, targetArray is {2, 4} and yCounter is 2.
                            Case V64Common.CEnumDefine.EEditFlag.Deleted _
                               , V64Common.CEnumDefine.EEditFlag.Registered
                                ReDim Preserve targetArray(yCounter)
                                targetArray(yCounter) = i
                                yCounter = yCounter + 1
                            Case Else
                                '処理なし
                        End Select
                    Next
                    If yCounter > 0 Then
                        '編集フラグが「入力済」「追加」の場合
                        For Each userInfo As V67UserAuth.CUserInfo In sourceList
                            Select Case userInfo.EditFlag
                                ' Source flags use the V67 enum. Only Appended or Modified records
                                ' move, in source order, each to the next recorded slot. In the
                                ' example, the first two such records go to indexes 2 and 4.
                                Case V67Common.CEnumDefine.EEditFlag.Appended _
                                   , V67Common.CEnumDefine.EEditFlag.Modified _
                                   , V67Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every slot is used. Any further edited records
                                    ' are not written and not counted.
                                    If zCounter >= yCounter Then Exit For
                                    ' An existing entry is passed, so ConvertItem overwrites it in
                                    ' place and its return value is not needed. The entry's
                                    ' AuthUserSetting is replaced, and its edit flag becomes the
                                    ' mapped source flag.
                                    ConvertItem(userInfo, .Item(targetArray(zCounter)), oAppOption)
                                    zCounter = zCounter + 1
                                Case Else
                                    '処理なし
                            End Select
                        Next userInfo
                    End If
                End If
            End With
            Return (zCounter)
        End Function
#End Region

#Region "ItemConvert"
        Public Shared Function ConvertItem(ByVal source As V67UserAuth.CUserInfo, ByVal dest As V64UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As V64UserAuth.CUserInfo
            Dim i, iStart As Integer
            Dim referLicence As V64Parameter.CUserReferLicenceGroup
            '3版からのコンバートの場合、CUserInfoオブジェクトは生成済みになっている
            'それ以外(2版からのコンバートの場合)は生成部分からスタートする
            If source Is Nothing Then
                ' A Nothing source yields Nothing, and dest is left untouched.
                Return (Nothing)
            End If
            ' A given dest is filled in place, so fields not assigned below keep their earlier
            ' values.
            If dest Is Nothing Then dest = New V64UserAuth.CUserInfo()
            With dest
                ' Nothing is passed, so AuthUserSetting is always a new object. This must run
                ' before the CardAuthData and ReferLicence steps below, which write into it.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If Not (source.UserAuthData Is Nothing) Then
                    With .UserAuthData
                        ' Only the exact value "CardAuth" copies the card fields. Any other
                        ' method, including an empty one, leaves the destination's UserAuthData as
                        ' it was.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData is not copied by ConvertAuthUserSetting. It is set here
                            ' on the new settings object, and only for card authentication.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                ' Without a source counter, the destination's existing AuthCounter is kept
                ' unchanged.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New V64Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0
                        ' Each counter list is rebuilt as a new collection in source order, one
                        ' converted element per source element. An empty source list gives an
                        ' empty list.
                        .TotalCounterList = New V64Parameter.CTypeCounterCollection()
                        For i = 0 To (source.AuthCounter.TotalCounterList.Count - 1)
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New V64Parameter.CTypeCounterCollection()
                        For i = 0 To (source.AuthCounter.CopyCounterList.Count - 1)
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New V64Parameter.CTypeCounterCollection()
                        For i = 0 To (source.AuthCounter.PrintCounterList.Count - 1)
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New V64Parameter.CTypeCounterCollection()
                        For i = 0 To (source.AuthCounter.ScanFaxCounterList.Count - 1)
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New V64Parameter.CSizeCounterCollection()
                        For i = 0 To (source.AuthCounter.TotalSizeCounterList.Count - 1)
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The reference level is taken from the source. The reference groups below are
                ' not.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty groups numbered "1" through "20" (iStart 1 gives "1") that
                    ' carry only ReferGroupNo. Source group settings are never read.
                    For iStart = 1 To 20
                        referLicence = New V64Parameter.CUserReferLicenceGroup()
                        referLicence.ReferGroupNo = iStart.ToString
                        .ReferGroupList.Add(referLicence)
                    Next iStart
                End With
                ' Maps the V67 flag to a V64 flag through the shared helper. Entries written by
                ' MoveCollection therefore carry the source's mapped flag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return (dest)
        End Function

        ''' <summary>
        ''' Copies the settings field by field. Because dest is ByRef, a caller's Nothing variable
        ''' receives the new object. Source and its nested settings are read without checks, so they
        ''' must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V67Parameter.CAuthUserSetting, ByRef dest As V64Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As V64Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New V64Parameter.CAuthUserSetting()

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
                .AccountStop = source.AccountStop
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
                    ' Only the three print-related limits go through the helper with oAppOption.
                    ' The scan and fax limits are copied unchanged.
                    .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV67toV64forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV67toV64forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV67toV64forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                'AuthCounterItemに関しては特に処理なし
            End With
            Return (dest)
        End Function

        ''' <summary>
        ''' Copies the counter type and count. A Nothing dest is replaced by a new object, which the
        ''' caller's variable also receives.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V67Parameter.CTypeCounter, ByRef dest As V64Parameter.CTypeCounter) As V64Parameter.CTypeCounter
            If dest Is Nothing Then dest = New V64Parameter.CTypeCounter()

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return (dest)
        End Function
        ''' <summary>
        ''' Copies the size code and count. A Nothing dest is replaced by a new object, which the
        ''' caller's variable also receives.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V67Parameter.CSizeCounter, ByRef dest As V64Parameter.CSizeCounter) As V64Parameter.CSizeCounter
            If dest Is Nothing Then dest = New V64Parameter.CSizeCounter()

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return (dest)
        End Function

#End Region
    End Class
End Namespace
