' Converts user-authentication data from the V64 device object model into the V66 model.
' CreateCollection builds a fresh V66 collection from every source user. MoveCollection instead
' writes converted users into existing entries of a V66 list. Both go through ConvertItem, which
' uses ConvertAuthUserSetting for the per-user settings and ConvertTypeCounter and
' ConvertSizeCounter for each counter entry. The oAppOption and IsMonochrome values are passed
' unchanged down this chain; only the function-limit mapping reads IsMonochrome.
Imports DRADEVIO.bt.psa.v2.Plugin
Imports v66Device = DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports v64Device = DRADEVIO.bt.psa.v4.DataObjectV64.Device

Namespace V64toV66.UserAuth

    Public Class CUser
        ' --------------------------------------------------------- '
        '   Method     :   Create
        '   Content    :   V64 user collection -> V66 user collection
        ' --------------------------------------------------------- '
        Public Shared Function CreateCollection(ByVal sourceList As v64Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v66Device.UserAuth.CUserInfoCollection
            ' The result is always a new collection, one entry per source item in source order, so
            ' the source is never written back to.
            Dim lCollection As v66Device.UserAuth.CUserInfoCollection = New v66Device.UserAuth.CUserInfoCollection()

            Dim lItem As v64Device.UserAuth.CUserInfo
            For Each lItem In sourceList
                ' Nothing is passed as the destination, so ConvertItem allocates a new V66 user
                ' each time; a Nothing entry in sourceList becomes a Nothing entry here, because
                ' ConvertItem returns Nothing for a Nothing source.
                lCollection.Add(ConvertItem(lItem, Nothing, oAppOption, IsMonochrome))
            Next

            Return lCollection
        End Function

        ' --------------------------------------------------------- '
        '   Method     :   Move
        '   Content    :   V64 user collection -> V66 user collection
        ' --------------------------------------------------------- '
        Public Shared Function MoveCollection(ByVal sourceList As v64Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v66Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
            ' iIndex_v66 counts the destination slots found, and iIndex_v64 counts the source
            ' users already written into those slots; the latter is also the return value.
            Dim iStartIndex As Integer
            Dim iIndex_v66 As Integer
            Dim intIndex As Integer() = Nothing
            iIndex_v66 = 0
            Dim iIndex_v64 As Integer = 0

            ' 2006/08/31 Substitute 

            With destList
                ' When intStartIndex is past the last destination index, nothing is scanned or
                ' converted and the function returns 0.
                If intStartIndex <= .Count - 1 Then
                    ' Get Ageeava70 items location which need to convert(search for next location)
                    For iStartIndex = intStartIndex To .Count - 1
                        ' Pass one collects, in ascending order, the indexes from intStartIndex
                        ' onward whose EditFlag is Modified; intIndex grows by one element per
                        ' match.
                        Select Case .Item(iStartIndex).EditFlag
                            Case v66Device.Common.CEnumDefine.EEditFlag.Modified, v66Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Redim for one array item
                                ReDim Preserve intIndex(iIndex_v66)
                                ' Add Ageeava70's location to array
                                intIndex(iIndex_v66) = iStartIndex
                                iIndex_v66 = iIndex_v66 + 1

                        End Select
                    Next

                    ' Convert to new data list 
                    If iIndex_v66 > 0 Then
                        ' If next location(Ageeava70) of conversion 
                        ' Get Ageeav50 location which is start on conversion
                        For Each oInfoSource As v64Device.UserAuth.CUserInfo In sourceList
                            ' Pass two pairs source users flagged Appended, Modified or Deleted
                            ' with the collected slots in order; source users with any other flag
                            ' are skipped and use no slot.
                            Select Case oInfoSource.EditFlag
                                Case v64Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     v64Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     v64Device.Common.CEnumDefine.EEditFlag.Deleted

                                    ' Stops once every collected slot is filled. For example, with
                                    ' slots {2, 4} and source flags Appended, Modified, Deleted,
                                    ' the first two users go into destList items 2 and 4, the
                                    ' third ends the loop, and 2 is returned.
                                    If iIndex_v64 >= iIndex_v66 Then Exit For
                                    ' The existing destination item is updated in place, so the
                                    ' returned reference is not needed here; ConvertItem still
                                    ' replaces that item's AuthUserSetting, and its AuthCounter
                                    ' too when the source has one.
                                    ConvertItem(oInfoSource, .Item(intIndex(iIndex_v64)), oAppOption, IsMonochrome)
                                    iIndex_v64 = iIndex_v64 + 1

                            End Select
                        Next
                    End If
                End If
            End With

            ' The returned count lets the caller tell how many changed source users were placed,
            ' which can be fewer than the slots found if the source runs out first.
            Return iIndex_v64
        End Function

        ' --------------------------------------------------------- '
        '   Method     :   Convert
        '   Content    :   V64 user -> V66 user
        ' --------------------------------------------------------- '
        Public Shared Function ConvertItem(ByVal source As v64Device.UserAuth.CUserInfo, _
                                           ByVal dest As v66Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v66Device.UserAuth.CUserInfo
            ' A missing source gives Nothing instead of an empty user, and any dest passed in is
            ' left untouched.
            If source Is Nothing Then Return Nothing
            ' When dest is supplied, the caller's object is filled in place and also returned.
            If dest Is Nothing Then dest = New v66Device.UserAuth.CUserInfo()

            Dim index As Integer
            Dim i As Integer
            Dim insValue As v66Device.UserAuth.Parameter.CUserReferLicenceGroup

            With dest
                ' Passing Nothing builds a brand-new settings object, so any settings the
                ' destination already held are dropped rather than merged.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Only the "CardAuth" method copies the card fields; for any other method
                        ' the destination's UserAuthData keeps its previous values.
                        Select Case source.UserAuthData.DeviceAuthMethod

                            ' 2006/08/31 Substitute 
                            Case "CardAuth"
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType

                                ' This must follow the settings conversion on the line above,
                                ' which would otherwise replace the card data copied here with a
                                ' fresh settings object.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End Select
                    End With
                End If

                ' Without a source counter, the target keeps its own counters.
                If Not source.AuthCounter Is Nothing Then
                    ' The V66 counter is rebuilt from scratch, so any counters previously held by
                    ' dest are replaced, not added to.
                    .AuthCounter = New v66Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        index = 0

                        ' Each of the five counter lists gets a new collection, filled by copying
                        ' the source entries one by one in order; an empty source list leaves an
                        ' empty collection.
                        .TotalCounterList = New v66Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                        Next

                        .CopyCounterList = New v66Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                        Next

                        .PrintCounterList = New v66Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                        Next

                        .ScanFaxCounterList = New v66Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        .TotalSizeCounterList = New v66Device.UserAuth.Parameter.CSizeCounterCollection()
                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If

                ' ----- Start UserReference Level -----No.19 Add 2011/11/02
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the reference-level part of ReferLicence is copied from the source.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                ' ----- End UserReference Level -----No.19 Add 2011/11/02

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Set value
                    For i = 1 To 20

                        insValue = New v66Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        insValue.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(insValue)
                    Next
                End With

                ' The source edit flag is mapped to its V66 value by the shared helper rather than
                ' assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ' --------------------------------------------------------- '
        '   Method     :   Convert
        '   Content    :   V64 user AuthUserSetting -> V66 user AuthUserSetting
        ' --------------------------------------------------------- '
        Public Shared Function ConvertAuthUserSetting(ByVal source As v64Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v66Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v66Device.UserAuth.Parameter.CAuthUserSetting
            ' Because dest is ByRef, a settings object created here is also seen by the caller;
            ' source must not be Nothing, since all its members are read directly.
            If dest Is Nothing Then dest = New v66Device.UserAuth.Parameter.CAuthUserSetting()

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

                ' Total print has only a limit and its on/off switch; the black-and-white and
                ' colour sections below also carry an IsPrint permission.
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

                    ' No.23 Add 2013/05/28
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb             ' IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice           ' IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint         ' IsEnableMobilePrint

                    ' ADD -- 2013/04/17 for Warm-up
                    ' No.28
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    ' End No.28

                    ' ADD 2014/09/16
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    ' ADD 2015/06/10
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' End No.23 Add 2013/05/28

                    'N55_No.3
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On monochrome devices a "BlackOnly" restriction is widened to "All", and
                        ' any other value passes through; for example EnableCopy2 = "BlackOnly"
                        ' becomes "All".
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

                    ' Scan and fax-send permissions are copied unchanged whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                With .BoxNumberLimit
                    ' Both pairs of box-limit fields, IsLimitOn/Limit and LimitOn/LimitValue, are
                    ' copied, so the two stay as the source had them.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function

        ' --------------------------------------------------------- '
        '   Method     :   Convert
        '   Content    :   V64 type counter -> V66 type counter
        ' --------------------------------------------------------- '
        Public Shared Function ConvertTypeCounter(ByVal source As v64Device.UserAuth.Parameter.CTypeCounter, _
                  ByRef dest As v66Device.UserAuth.Parameter.CTypeCounter) As v66Device.UserAuth.Parameter.CTypeCounter
            ' A new counter is created only when dest is Nothing; because dest is ByRef, the
            ' caller's variable then points to it.
            If dest Is Nothing Then dest = New v66Device.UserAuth.Parameter.CTypeCounter()

            With dest
                ' Only the counter type and its count are copied, so an existing dest keeps any
                ' other members it has.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ' --------------------------------------------------------- '
        '   Method     :   Convert
        '   Content    :   V64 size counter -> V66 size counter
        ' --------------------------------------------------------- '
        Public Shared Function ConvertSizeCounter(ByVal source As v64Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v66Device.UserAuth.Parameter.CSizeCounter) As v66Device.UserAuth.Parameter.CSizeCounter

            ' Same pattern as the type counter: allocate only when dest is Nothing, then copy the
            ' size code and count.
            If dest Is Nothing Then dest = New v66Device.UserAuth.Parameter.CSizeCounter()

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
