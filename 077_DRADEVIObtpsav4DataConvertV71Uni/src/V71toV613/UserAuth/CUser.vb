' Converts user-auth user records from the types imported as cUserV61, which the Imports map to
' the DataObjectV71 namespace, into V613 user records. CreateCollection builds a new V613
' collection, while MoveCollection overwrites chosen V613 entries in place. Both go through
' ConvertItem, which uses ConvertAuthUserSetting for the settings and ConvertTypeCounter and
' ConvertSizeCounter for the counters. The copy, print and print-send limits are delegated to
' Common.CCommon.ConvertFunctionLimitV71toV613forPrint together with the app option. Card-auth
' data is carried over only when the device auth method is "CardAuth", and every converted user
' gets twenty refer-group entries.
#Region "参照"

Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports cUserV61 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports cCommonV61 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common

#End Region

#Region "前後バージョンのデータ間変換クラス"

Namespace V71toV613.UserAuth


    Public Class CUser

        ''' <summary>
        ''' 複数部分を仮コピーする
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Shared Function CreateCollection(ByVal sourceList As cUserV61.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV613.Device.UserAuth.CUserInfoCollection
            ' One converted item is added per source item in source order, and an empty source
            ' gives an empty collection.
            Dim destList As New DataObjectV613.Device.UserAuth.CUserInfoCollection
            For Each item As cUserV61.CUserInfo In sourceList
                'アイテム変換
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' 変更部分のみ移動する
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <returns>変換件数</returns>
        ''' <remarks></remarks>
        Shared Function MoveCollection(ByVal sourceList As cUserV61.CUserInfoCollection, ByRef destList As DataObjectV613.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' Works in two passes and returns the number of dest items overwritten. The first pass
            ' records dest indexes, from intStartIndex onward, whose flag is Update or Registered;
            ' these flags differ from those CTrack.MoveCollection looks for. The second pass fills
            ' those slots, in order, with source items flagged Registered or Appended. Example: if
            ' the dest flags from start are [Update, Deleted, Registered], the slots are start and
            ' start+2. Source flags [Registered, Deleted, Appended, Registered] then fill those
            ' slots with the first and third source items, the loop stops at the fourth, and 2 is
            ' returned.
            Dim wUpdateArray As Integer() = Nothing
            Dim wCount As Integer = 0
            Dim wSourceIndex As Integer = 0
            Dim destIndex As Integer

            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then '変更位置が範囲より内側
                    For destIndex = intStartIndex To .Count - 1 '次の位置から最後まで
                        Select Case .Item(destIndex).EditFlag
                            Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Update, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' The index array grows by one slot per matching dest entry, and
                                ' wCount tracks its length.
                                ReDim Preserve wUpdateArray(wCount)
                                wUpdateArray(wCount) = destIndex
                                wCount += 1
                        End Select
                    Next
                    If wCount > 0 Then
                        For Each item As cUserV61.CUserInfo In sourceList
                            Select Case item.EditFlag
                                Case cCommonV61.CEnumDefine.EEditFlag.Registered, cCommonV61.CEnumDefine.EEditFlag.Appended, cCommonV61.CEnumDefine.EEditFlag.Registered
                                    'アイテム変換
                                    If wSourceIndex >= wCount Then Exit For
                                    ' The return value is not needed because the existing dest
                                    ' item at the recorded index is modified in place;
                                    ' wSourceIndex advances only after a conversion.
                                    ConvertItem(item, .Item(wUpdateArray(wSourceIndex)), oAppOption)
                                    wSourceIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return wSourceIndex
        End Function

        ''' <summary>
        ''' アイテム単体の変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換後データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Shared Function ConvertItem(ByVal source As cUserV61.CUserInfo, ByVal dest As DataObjectV613.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV613.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing and leaves dest unchanged.
            If source Is Nothing Then
                Return Nothing
            End If
            ' dest is passed ByVal, so a newly created instance reaches the caller only through
            ' the return value.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.CUserInfo
            End If

            With dest
                ' This must run first: the later CardAuthData and refer-licence writes land on the
                ' new setting object created here, so moving them above this line would lose them.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                'UserAuthData
                If Not source.UserAuthData Is Nothing Then
                    ' These values are written into the UserAuthData object dest already holds;
                    ' for any method other than "CardAuth", nothing is copied and dest keeps its
                    ' previous values.
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData is copied from the source setting into the new dest
                            ' setting only in the card-auth case.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                'AuthCounter
                If Not source.AuthCounter Is Nothing Then
                    ' A fresh counter and fresh lists replace any old ones, so counts are never
                    ' merged. When source.AuthCounter is Nothing, dest.AuthCounter is left as it
                    ' was.
                    .AuthCounter = New DataObjectV613.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        .TotalCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV613.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                '閲覧権限設定
                '１．閲覧権限レベル
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer level is copied onto the setting object created by
                    ' ConvertAuthUserSetting.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                '２．グループ
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' クリアせず初期値を格納しておく
                    Dim wCollection As DataObjectV613.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Each entry gets only its group number, "1" through "20" as strings, with its
                    ' other fields left at their constructor defaults; the source's group settings
                    ' are not read. The entries are added after whatever ReferGroupList already
                    ' contains.
                    For i As Integer = 1 To 20
                        wCollection = New DataObjectV613.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        wCollection.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(wCollection)
                    Next
                End With

                '差分情報
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ' The counter-clear request is copied through unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the user setting field by field and allocates dest when it is Nothing, visible to
        ''' the caller through ByRef. The nested groups are written into dest's existing
        ''' sub-objects, so dest must already hold them. The password is copied together with its
        ''' OverWritePassword flag. Unlike CTrack.ConvertTrackSetting, this takes no monochrome flag
        ''' and leaves the print-related limits to CCommon.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As cUserV61.Parameter.CAuthUserSetting, ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting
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
                .AccountStop = source.AccountStop

                'イモ版限定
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

                .ColorSend.IsSend = source.ColorSend.IsSend

                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend  'V51～
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput

                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice

                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser  'V42～
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload '-V42
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                    ' Only the copy, print and print-send limits go through the CCommon helper
                    ' with oAppOption; scan and fax-send are copied unchanged below.
                    .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV71toV613forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV71toV613forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV71toV613forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                'イモ版限定
                With .BoxNumberLimit
                    ' All four box-number limit fields are copied directly with no conversion.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn

                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count, allocating dest through the ByRef parameter when it
        ''' is Nothing; source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As cUserV61.Parameter.CTypeCounter, ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV613.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count, allocating dest through the ByRef parameter when it is
        ''' Nothing; source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As cUserV61.Parameter.CSizeCounter, ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV613.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace

#End Region
