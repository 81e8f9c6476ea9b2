' Converts user-authentication records from the V52 data model to the V67 one. CreateCollection
' builds a new V67 collection, and MoveCollection writes into existing V67 entries. Both send each
' record through ConvertItem, which builds the account settings with ConvertAuthUserSetting and
' copies usage counters with ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is
' passed down unchanged to ConvertAuthUserSetting, where it alone decides how the colour function
' limits are mapped. All methods are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V52toV67.Common

Namespace V52toV67.UserAuth
Public Class CUser
#Region "API"
    ''' <summary>
    ''' Converts every item, in order, into a new V67 record. A Nothing item yields a Nothing entry
    ''' because ConvertItem returns Nothing for it, so the result always has the same count as
    ''' sourceList.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV52.Device.UserAuth.CUserInfoCollection _
                                            , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                            , ByVal IsMonochrome As Boolean) As CUserInfoCollection

        Dim dest As New CUserInfoCollection()

        For Each source As DataObjectV52.Device.UserAuth.CUserInfo In sourceList
            dest.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
        Next

        Return dest
    End Function

    ''' <summary>
    ''' Fills existing V67 entries instead of adding new ones. First it gathers, from intStartIndex
    ''' onward, the positions of destination entries flagged Appended or Modified. Then it pairs
    ''' them in order with source items flagged Appended, Registered or Modified and converts each
    ''' source into its paired entry, returning how many entries were filled. Example: flags
    ''' Appended, other, Modified at indexes 2 to 4 with intStartIndex 2 give slots 2 and 4; three
    ''' eligible sources fill those two and the result is 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV52.Device.UserAuth.CUserInfoCollection _
                                          , ByRef destList As CUserInfoCollection _
                                          , ByVal intStartIndex As Integer _
                                          , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                          , ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer

        Dim intDestIndexList() As Integer = Nothing
        Dim intDestIndexListCount As Integer = 0
        Dim intSourceIndex As Integer = 0

        ' A start index past the last entry skips all work and returns 0.
        If intStartIndex <= (destList.Count - 1) Then
            For i = intStartIndex To (destList.Count - 1)
                Select Case destList.Item(i).EditFlag
                    ' The empty Appended and Modified branches fall through to record the index;
                    ' every other flag skips the entry.
                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Else
                        Continue For
                End Select
                ' The index array grows by one element per matching entry, so
                ' intDestIndexListCount always equals its length.
                ReDim Preserve intDestIndexList(intDestIndexListCount)
                intDestIndexList(intDestIndexListCount) = i
                intDestIndexListCount += 1
            Next

            ' With no writable slot the source list is not walked at all.
            If intDestIndexListCount > 0 Then
                For Each source As DataObjectV52.Device.UserAuth.CUserInfo In sourceList
                    Select Case source.EditFlag
                        Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended _
                           , DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered _
                           , DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' ConvertItem fills the existing entry in place, so its return value
                            ' is not needed. Once every slot is filled, the remaining items are
                            ' not moved.
                            If intSourceIndex >= intDestIndexListCount Then Exit For
                            ConvertItem(source, destList.Item(intDestIndexList(intSourceIndex)), oAppOption, IsMonochrome)
                            intSourceIndex += 1
                    End Select
                Next
            End If
        End If

        Return intSourceIndex
    End Function

    ''' <summary>
    ''' Copies one V52 user into a V67 user, creating the target when dest is Nothing, and returns
    ''' it. A Nothing source returns Nothing without touching dest. Fields not assigned below keep
    ''' whatever dest already held.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CUserInfo _
                                       , ByVal dest As CUserInfo _
                                       , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                       , ByVal IsMonochrome As Boolean) As CUserInfo
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then dest = New CUserInfo()

        With dest
            ' AuthUserSetting is rebuilt as a new object rather than updated, so this must run
            ' before the card data and refer-licence steps below, which write into that new
            ' object; run later, it would discard their values.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Only card authentication data is carried over; for any other method the
                    ' existing UserAuthData fields on dest are left as they are.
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

            If source.AuthCounter IsNot Nothing Then
                ' Counters are replaced by a fresh object whose lists hold new counter copies;
                ' when the source has no counters, dest keeps its previous AuthCounter.
                .AuthCounter = New CAuthCounter()
                With .AuthCounter
                    Dim i As Integer

                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    i = 0

                    .TotalCounterList = New CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New CSizeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' ConvertAuthUserSetting does not copy the refer licence, so the refer level is filled
            ' here on the newly built setting.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim referGroup As CUserReferLicenceGroup
                Dim cnt As Integer

                ' Appends twenty refer groups numbered "1" through "20" as strings; none of the
                ' source's group settings are read.
                For cnt = 1 To 20
                    referGroup = New CUserReferLicenceGroup()
                    referGroup.ReferGroupNo = cnt.ToString()
                    .ReferGroupList.Add(referGroup)
                Next
            End With

            ' Maps the V52 edit flag to the V67 enum through CCommon.GetEditFlag.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the account settings field by field. Because dest is ByRef, a Nothing argument is
    ''' replaced by a new object that is both returned and handed back through the parameter. source
    ''' and each nested setting group are read without Nothing checks, so they must exist. The refer
    ''' licence and card data are not copied here.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting _
                                                   , ByRef dest As CAuthUserSetting _
                                                   , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                   , ByVal IsMonochrome As Boolean) As CAuthUserSetting
        If dest Is Nothing Then dest = New CAuthUserSetting()

        With dest
            ' AuthNo
            .AuthNo = source.AuthNo
            ' UserType
            .UserType = source.UserType
            ' Address
            .Address = source.Address
            ' Name
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            ' DeviceAuth
            .Password = source.Password
            ' AccountTrack
            .TargetTrackType = source.TargetTrackType
            ' AccountTrack
            .TrackID = source.TrackID
            ' AccountTrack
            .TrackName = source.TrackName
            ' IconID
            .IconID = source.IconID
            ' AccountStop
            .AccountStop = source.AccountStop

            ' TotalPrint
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' BwPrint
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            ' ColorPrint
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            'Function Limit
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
                ' On a colour device the three colour limits are copied unchanged. On a monochrome
                ' device a "BlackOnly" value becomes "All" and any other string passes through;
                ' for example EnablePrint2 "BlackOnly" is stored as "All".
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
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
                ' Scan and fax limits are copied as they are on both device types.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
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

    ''' <summary>
    ''' Copies the counter type and count; a Nothing dest is replaced by a new counter that is
    ''' returned and also written back through the ByRef parameter.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter _
                                              , ByRef dest As CTypeCounter) As CTypeCounter
        If dest Is Nothing Then dest = New CTypeCounter()

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, for per-size counters identified by SizeCode.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter _
                                              , ByRef dest As CSizeCounter) As CSizeCounter
        If dest Is Nothing Then dest = New CSizeCounter()

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region
End Class
End Namespace
