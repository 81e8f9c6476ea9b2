' Converts V60 user-authentication records into V611 user records. CreateCollection builds a new
' list in which each source user is converted by ConvertItem into a fresh object. MoveCollection
' instead overwrites destination entries, from a start index on, that are flagged Appended or
' Deleted, filling them in order. ConvertItem assembles one user from ConvertAuthUserSetting, the
' card-auth data, and the counters built by ConvertTypeCounter and ConvertSizeCounter, and then
' adds refer-licence settings. IsMonochrome is passed down so that ConvertAuthUserSetting can
' widen "BlackOnly" function limits to "All".
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter

Namespace V60toV611.UserAuth

    ''' <summary>
    ''' All members are Shared and keep no fields, so no state carries over between calls; each
    ''' result depends only on the arguments.
    ''' </summary>
    Public Class CUser
        ''' -------------------------------------------------------------------------
        ''' <summary>
        '''     ユーザコレクション作成 </summary>
        ''' <param name="sourceList">   [IN] コレクション </param>
        ''' -------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV60.Device.UserAuth.CUserInfoCollection,
                                ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfoCollection
            ' ConvertItem gets Nothing as dest, so every entry is a new object, in the same order
            ' as sourceList; a Nothing source entry makes ConvertItem return Nothing, and that
            ' Nothing is what gets passed to Add.
            Dim DestList As New CUserInfoCollection

            Dim tmpSource As DataObjectV60.Device.UserAuth.CUserInfo

            For Each tmpSource In sourceList
                DestList.Add(ConvertItem(tmpSource, Nothing, oAppOption, IsMonochrome))
            Next

            Return DestList
        End Function


        ''' <summary>
        ''' Returns how many destination entries were overwritten. For example, with destList Count
        ''' 6, intStartIndex 2 and items 2 to 5 flagged Appended, another flag, Deleted and
        ''' Appended, the free slots are {2, 4, 5}. Four Modified source users then fill 2, 4 and 5,
        ''' the fourth stops the loop, and the result is 3. The entries are changed in place and
        ''' destList itself is never replaced.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV60.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection,
                    intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
            Dim idx As Integer
            Dim tmpCount As Integer
            Dim tmpNo() As Integer = Nothing
            Dim tmpSource As DataObjectV60.Device.UserAuth.CUserInfo

            tmpCount = 0
            idx = 0

            With destList
                ' Nothing is moved unless at least one entry remains from intStartIndex on. For
                ' example, with Count 5 and intStartIndex 5 this returns 0.
                If (intStartIndex <= (.Count - 1)) Then
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one per matching index and keeps the earlier ones; it
                        ' stays Nothing when nothing matches, which is why the tmpCount check
                        ' below guards its use.
                        ReDim Preserve tmpNo(tmpCount)

                        '追加ユーザへのマップ準備
                        tmpNo(tmpCount) = i
                        tmpCount = tmpCount + 1
                    Next

                    If tmpCount > 0 Then
                        ' Source entries flagged Add, Deleted or Modify use up the collected slots
                        ' one by one, in order, until the slots run out.
                        For Each tmpSource In sourceList
                            Select Case tmpSource.EditFlag
                                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If idx >= tmpCount Then Exit For
                                    ' Passing the existing destination item makes ConvertItem fill
                                    ' that object rather than a new one, so the slot keeps its
                                    ' position in destList.
                                    ConvertItem(tmpSource, .Item(tmpNo(idx)), oAppOption, IsMonochrome)
                                    idx = idx + 1
                                Case Else
                            End Select
                        Next
                    End If

                End If
            End With

            'Return(移行対象件数)
            Return idx
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV60.Device.UserAuth.CUserInfo,
                                            ByVal dest As CUserInfo,
                                            ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfo
            ' A Nothing source yields Nothing without touching dest.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New CUserInfo
            Dim idx As Integer
            Dim type As Integer
            Dim ReferLicence As CUserReferLicenceGroup


            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a new setting, so a reused
                ' dest loses its previous AuthUserSetting. source.AuthUserSetting must not be
                ' Nothing, because that method reads it without a check.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData

                        ' Only card authentication is copied; for any other method, UserAuthData
                        ' keeps whatever dest already held, or its defaults for a new object.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            'カード認証の場合
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            'AuthUserSettingにも同じ値が保持されるため設定する
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                        End If
                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' A fresh counter object replaces any earlier one; when the source has no
                    ' counter, a reused dest keeps its old AuthCounter.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        '総印刷枚数
                        idx = 0
                        ' Each counter list is rebuilt from empty, with one converted item per
                        ' source item in the same order, so an empty source list gives an empty
                        ' list.
                        .TotalCounterList = New CTypeCounterCollection
                        For idx = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(idx), Nothing))
                        Next

                        'コピー枚数
                        .CopyCounterList = New CTypeCounterCollection
                        For idx = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(idx), Nothing))
                        Next

                        'プリント枚数
                        .PrintCounterList = New CTypeCounterCollection
                        For idx = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(idx), Nothing))
                        Next

                        'スキャン／FAX枚数
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For idx = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(idx), Nothing))
                        Next

                        '総印刷サイズ数
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For idx = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(idx), Nothing))
                        Next
                    End With
                End If

                ' ConvertAuthUserSetting does not copy ReferLicence, so the level setting is
                ' filled here, on the setting object created above.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty groups, numbered "1" to "20" as strings, are appended whatever the
                    ' source holds; the source's group setting is never read.
                    For type = 1 To 20
                        ReferLicence = New CUserReferLicenceGroup
                        ReferLicence.ReferGroupNo = type.ToString
                        .ReferGroupList.Add(ReferLicence)
                    Next
                End With


                '更新情報
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so when it is Nothing the new object also reaches the caller's variable.
        ''' Every value is copied field by field, with no check that source is Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting,
                                        ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CAuthUserSetting
            If dest Is Nothing Then dest = New CAuthUserSetting
            With dest
                '個別ユーザー設定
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

                '印刷枚数制限設定
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'Printの設定
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'Color Printの設定
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'Color Sendの設定
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'ファンクション制限設定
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
                    ' For a colour model, the three values pass through unchanged. For a
                    ' monochrome model, each one that is "BlackOnly" becomes "All" and any other
                    ' value is kept. For example, EnableCopy2 "BlackOnly" with EnablePrint2 "All"
                    ' gives "All" for both.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else

                        '型番が白黒の場合
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    ' Scan and fax-send limits are copied as-is whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                'Box Numberの設定
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are carried
                    ' over unchanged.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Like ConvertSizeCounter, this creates dest only when it is Nothing, so the caller can
        ''' pass an existing counter to be overwritten.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then dest = New CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then dest = New CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function


    End Class

End Namespace
