' Converts V50 user-authentication records into V52 ones. CreateCollection builds a new V52 list
' by running ConvertItem on each source user. MoveCollection instead writes converted users into
' existing V52 entries whose edit flag marks them modified or deleted. ConvertItem assembles one
' user from ConvertAuthUserSetting for account settings and from ConvertTypeCounter and
' ConvertSizeCounter for usage counters, then maps the edit flag by member name. oAppOption is
' passed down to ConvertAuthUserSetting, which does not read it.
Imports System.Collections.Generic

Imports PlgInterface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V50tov52.UserAuth
Public Class CUser

#Region " Static Methods "

    ''' <summary>
    ''' Change Collection
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="oAppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection( _
                    ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                    ByVal oAppOption As PlgInterface.AppOption.CAppOption _
                    ) As DataObjectV52.Device.UserAuth.CUserInfoCollection

        ' The result is always a new collection in source order; a Nothing item in sourceList
        ' makes ConvertItem return Nothing, and that Nothing is what gets added.
        Dim destList As DataObjectV52.Device.UserAuth.CUserInfoCollection = New DataObjectV52.Device.UserAuth.CUserInfoCollection()
        Dim sourceItem As DataObjectV50.Device.UserAuth.CUserInfo
        For Each sourceItem In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' Change Collection
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <param name="oAppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection( _
                    ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                    ByRef destList As DataObjectV52.Device.UserAuth.CUserInfoCollection, _
                    ByVal intStartIndex As Integer, _
                    ByVal oAppOption As PlgInterface.AppOption.CAppOption _
                    ) As Integer

        '-- TargetItem List is blank, nop
        Dim targetListCount As Integer = 0
        Dim index As Integer
        ' Holds the destList positions that may be overwritten, grown by one element per match
        ' with ReDim Preserve.
        Dim targetListIndex() As Integer = Nothing
        ' Starts at the default 0, counts the slots already overwritten and becomes the return
        ' value.
        Dim listIndex As Integer
        Dim sourceItem As DataObjectV50.Device.UserAuth.CUserInfo

        ' Returns 0 without scanning when the start index is after the last entry.
        If intStartIndex > destList.Count - 1 Then
            ' An empty destList also returns here, because Count - 1 is -1 and a start index of 0
            ' is greater.
            Return targetListCount
        End If
        For index = intStartIndex To destList.Count - 1
            Select Case destList(index).EditFlag
                ' Only Modified and Deleted entries at or after intStartIndex become slots; for
                ' flags [Registered, Modified, Appended, Deleted] and start 1, the slots are
                ' positions 1 and 3.
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                    ReDim Preserve targetListIndex(targetListCount)
                    targetListIndex(targetListCount) = index
                    targetListCount += 1
            End Select
        Next index

        '-- has no moveitem, nop
        If targetListCount <= 0 Then
            Return targetListCount
        End If

        ' Sources are matched to targets in order: the first qualifying source overwrites the
        ' first collected slot, the second the next, and so on, until the slots are used.
        For Each sourceItem In sourceList
            Select Case sourceItem.EditFlag
                ' Only Registered and Appended sources are moved, and the repeated Registered
                ' matches nothing extra. Continuing the example, sources [Appended, Modified,
                ' Registered, Appended] fill slot 1 from the first, skip the second, fill slot 3
                ' from the third, and stop at the fourth with 2 returned.
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered

                    If listIndex >= targetListCount Then Exit For
                    ' The existing destList object is changed through its reference, so the return
                    ' value is not needed; the slot takes the source's converted edit flag in
                    ' place of Modified or Deleted.
                    ConvertItem(sourceItem, destList(targetListIndex(listIndex)), oAppOption)

                    listIndex += 1
            End Select

        Next
        ' The count can be lower than the number of slots found when qualifying sources run out.
        Return listIndex

    End Function

    ''' <summary>
    ''' Change Item
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <param name="oAppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV52.Device.UserAuth.CUserInfo, ByVal oAppOption As PlgInterface.AppOption.CAppOption) As DataObjectV52.Device.UserAuth.CUserInfo

        ' A Nothing source yields Nothing without touching dest.
        If source Is Nothing Then
            Return Nothing
        End If

        ' dest is ByVal here, so an object created for a Nothing dest reaches the caller only
        ' through the return value.
        If dest Is Nothing Then
            dest = New DataObjectV52.Device.UserAuth.CUserInfo()
        End If

        Dim i As Integer
        Dim userReferLicenceGroup As DataObjectV52.Device.UserAuth.Parameter.CUserReferLicenceGroup

        With dest
            '認証ユーザー設定
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            'ユーザー認証データ
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Authentication data is copied only when the method is exactly "CardAuth";
                    ' any other method leaves dest.UserAuthData, which must already exist, as it
                    ' was. The card data also goes into the AuthUserSetting created above.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            'ユーザー管理カウンタ
            If Not source.AuthCounter Is Nothing Then
                ' A fresh counter object replaces whatever dest held; when the source has no
                ' counters, dest's existing AuthCounter is left as is.
                .AuthCounter = New DataObjectV52.Device.UserAuth.Parameter.CAuthCounter()
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    'カウンタ種別リスト
                    i = 0
                    ' Each counter list is rebuilt from scratch in source order, and each element
                    ' becomes a new V52 counter because Nothing is passed as its destination; the
                    ' source lists must be non-null.
                    .TotalCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    'サイズ別カウンタリスト
                    .TotalSizeCounterList = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        ' Size counters follow the same pattern through ConvertSizeCounter.
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If

            'レベル未設定の場合 
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Writes into the ReferLicence of the new AuthUserSetting, so its constructor must
                ' provide ReferLicence and ReferLevelSetting.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            'グループ権限(1～20)
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Twenty groups numbered "1" to "20" are appended with only ReferGroupNo set; no
                ' group data is read from the source, and the list is not cleared first, so these
                ' add to whatever it already holds.
                For i = 1 To 20
                    userReferLicenceGroup = New DataObjectV52.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                    userReferLicenceGroup.ReferGroupNo = i.ToString()

                    .ReferGroupList.Add(userReferLicenceGroup)
                Next
            End With

            ' A flag outside the seven mapped members becomes the V52 enum's zero value.
            .EditFlag = DataConvertV52.UnityToUnity.V50tov52.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest

    End Function

    ''' <summary>
    ''' Change AuthUserSetting Item
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <param name="oAppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As PlgInterface.AppOption.CAppOption) As DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting

        ' When Nothing is passed as a variable, the created object is written back to it;
        ' ConvertItem passes a literal Nothing, so there the object arrives only through the
        ' return value.
        If dest Is Nothing Then
            dest = New DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting()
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

            'V4.0 track id link start
            If Not String.IsNullOrEmpty(.TrackName) Then
                ' Derived from the TrackName just copied: "Sales" gives "On", while Nothing or ""
                ' gives "Off".
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If
            'V4.0 track id link end

            With .FunctionLimit
                ' FunctionLimit and the later sub-objects up to BoxNumberLimit are written in
                ' place, so both source and dest must already hold them.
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

                .EnableCopy2 = source.FunctionLimit.EnableCopy2
                .EnablePrint2 = source.FunctionLimit.EnablePrint2
                .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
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

            'BoxNumberLimit
            With .BoxNumberLimit
                ' Both limit pairs are carried over: IsLimitOn with Limit, and LimitOn with
                ' LimitValue.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Change Parameter.TypeCounter Item
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter

        ' Same create-if-missing rule as the other converters; only the counter type and count are
        ' copied.
        If dest Is Nothing Then
            dest = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Change Parameter.SizeCounter Item
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
        ' Copies only the size code and its count, creating the destination when none is given.
        If dest Is Nothing Then
            dest = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounter()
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
