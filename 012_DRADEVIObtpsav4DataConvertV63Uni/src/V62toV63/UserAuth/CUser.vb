' Converts user-authentication records from the V62 data objects into their V63 counterparts.
' CreateCollection builds a new V63 collection, while MoveCollection writes converted users into
' existing target slots chosen by edit flag; both pass each user through ConvertItem. ConvertItem
' rebuilds the user's settings through ConvertAuthUserSetting and copies card data only for card
' authentication. It also rebuilds every counter list through ConvertTypeCounter and
' ConvertSizeCounter and appends twenty refer-group entries. The IsMonochrome flag is passed down
' to ConvertAuthUserSetting, where it turns "BlackOnly" function limits into "All".
Option Strict On
Option Explicit On


Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter

Namespace V62toV63.UserAuth
    ''' <summary>
    ''' All members are Shared, so the class keeps no state between calls and each conversion
    ''' depends only on its arguments.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Collection用Method
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="oAppOption">プロダクト名を格納したクラス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV62.Device.UserAuth.CUserInfoCollection _
                                                        , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CUserInfoCollection

            ' A new collection is returned even when the source is empty; sourceList itself must
            ' not be Nothing, because For Each over Nothing throws.
            Dim retList As New DataObjectV63.Device.UserAuth.CUserInfoCollection

            Dim sourceItem As DataObjectV62.Device.UserAuth.CUserInfo

            For Each sourceItem In sourceList
                ' Passing Nothing as dest makes ConvertItem create each V63 user. A Nothing entry
                ' in sourceList becomes a Nothing entry in the result, because ConvertItem returns
                ' Nothing for it.
                retList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
            Next

            Return retList

        End Function

        ''Collection用Method
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV62.Device.UserAuth.CUserInfoCollection _
                                                      , ByRef destList As DataObjectV63.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer _
                                                      , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer

            Dim intCount As Integer
            Dim intAddCount As Integer
            ' Indices of the target slots that may receive a converted user, in ascending order.
            ' The array grows one element at a time with ReDim Preserve, and Destpos_Count is its
            ' length.
            Dim Destpos() As Integer = Nothing
            intAddCount = 0
            Dim Destpos_Count As Integer = 0

            Dim srcUser As DataObjectV62.Device.UserAuth.CUserInfo

            ' Dest points to the caller's collection, so users converted through it change
            ' destList's objects in place.
            Dim Dest As DataObjectV63.Device.UserAuth.CUserInfoCollection = destList

            '存在チェック
            If intStartIndex <= Dest.Count - 1 Then
                ' Only slots from intStartIndex onward are scanned. If intStartIndex is past
                ' the last index, nothing is converted and 0 is returned.
                For i As Integer = intStartIndex To Dest.Count - 1

                    ' Only slots whose V63 edit flag is Modified or Deleted are recorded, and a
                    ' slot with any other flag is skipped. For example, flags Modified, (other),
                    ' Deleted, Modified at indices 0 to 3 with intStartIndex 1 give Destpos = {2,
                    ' 3}.
                    Select Case Dest.Item(i).EditFlag
                        '存在する場合は何もしない
                        Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case Else
                            Continue For
                    End Select

                    ReDim Preserve Destpos(Destpos_Count)
                    Destpos(Destpos_Count) = i
                    Destpos_Count += 1
                Next

                If Destpos_Count > 0 Then
                    ' The nth source user flagged Add, Update or DeleteThenUpdate goes into the
                    ' nth target slot. Such users beyond the target slots are not
                    ' converted.
                    For Each srcUser In sourceList
                        Select Case srcUser.EditFlag
                            ' Source users with any other V62 flag are skipped and take up no
                            ' target slot.
                            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Stops once every recorded slot is filled. In the example above,
                                ' a third qualifying source user is left unconverted and the
                                ' method returns 2.
                                If intAddCount >= Destpos_Count Then Exit For
                                ' The existing V63 user object is passed as dest, so ConvertItem
                                ' overwrites its fields instead of creating a new one. The return
                                ' value is discarded because the slot already holds that object.
                                ConvertItem(srcUser, Dest.Item(Destpos(intAddCount)), oAppOption, IsMonochrome)
                                intAddCount += 1
                        End Select
                    Next
                End If
            End If


            ' Clears only the local reference; destList still refers to the updated collection.
            Dest = Nothing

            ' The number of users written, which is at most Destpos_Count and is zero when no slot
            ' qualifies.
            Return intAddCount

        End Function


        ''' <summary>
        ''' Fills dest, or a new V63 user when dest is Nothing, from source and returns it. On an
        ''' existing dest, AuthUserSetting is always replaced, AuthCounter is replaced only when the
        ''' source has one, and UserAuthData is changed only for card authentication, so other
        ''' existing values are kept.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV62.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV63.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing and leaves dest untouched.
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.CUserInfo

            With dest
                ' Passing Nothing builds a new settings object and discards the AuthUserSetting
                ' that dest already held. Every later write into .AuthUserSetting must come after
                ' this line, or it would be lost.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Only the exact string "CardAuth" copies the authentication data; any
                        ' other method leaves the target UserAuthData as it was, including on a
                        ' reused dest.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card data is stored on the settings object created above, because
                            ' ConvertAuthUserSetting does not copy CardAuthData.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If source.AuthCounter IsNot Nothing Then
                    Dim intCount As Integer

                    ' A new counter object replaces any existing one, so counters in a reused dest
                    ' are never merged with the source's counters.
                    .AuthCounter = New DataObjectV63.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        intCount = 0
                        ' Each of the five lists is rebuilt in source order with one converted
                        ' element per source element. Every source list must not be Nothing,
                        ' because its Count is read, and an empty list gives an empty target list.
                        .TotalCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCount), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCount), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCount), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCount), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCount), Nothing))
                        Next

                    End With
                End If


                ' The refer-level settings are copied here rather than in ConvertAuthUserSetting,
                ' which does not touch ReferLicence.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim intGroupNo As Integer
                    ' Appends twenty groups numbered "1" through "20" as strings. No group data is
                    ' read from the source, and each call appends to the list on the settings
                    ' object created at the start of this method.
                    For intGroupNo = 1 To 20
                        Dim structReferGroupList As New DataObjectV63.Device.UserAuth.Parameter.CUserReferLicenceGroup

                        structReferGroupList.ReferGroupNo = intGroupNo.ToString
                        .ReferGroupList.Add(structReferGroupList)
                    Next
                End With
                ' The edit flag is mapped from the V62 enumeration to the V63 one by the shared
                ' common helper.
                .EditFlag = V62toV63.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function


        ''' <summary>
        ''' Copies the V62 user settings field by field into dest, creating dest when it is Nothing.
        ''' Because dest is ByRef, a caller that passes a Nothing variable gets the new object in
        ''' that variable as well as in the return value. source is not checked for Nothing, and
        ''' every nested group of it is read.
        ''' </summary>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting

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

                'AccountIDは削除するので変換しない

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

                    ' On colour devices the three values are copied unchanged. On monochrome
                    ' devices "BlackOnly" becomes "All" and any other value is kept, so
                    ' EnableCopy2 = "BlackOnly" gives "All" when IsMonochrome is True but stays
                    ' "BlackOnly" when it is False.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then .EnableCopy2 = "All" Else .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then .EnablePrint2 = "All" Else .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then .EnablePrintSend2 = "All" Else .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                    ' The scan and fax-send limits are copied unchanged whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as they
                ' are, with no check that the two pairs agree.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue

                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing; source
        ''' must not be Nothing.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, with the paper size code in place of the
        ''' counter type.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function


    End Class
End Namespace
