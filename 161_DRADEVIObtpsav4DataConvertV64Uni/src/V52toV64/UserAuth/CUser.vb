' Converts user authentication records from the V52 data objects to the V64 ones, either one user
' at a time or as whole collections. CreateCollection builds a new list by passing each source
' user to ConvertItem with no destination. MoveCollection instead writes converted users in place
' into existing destination entries that are marked as appended or modified. ConvertItem rebuilds
' the user's setting through ConvertAuthUserSetting, copies card data and counters through
' ConvertTypeCounter and ConvertSizeCounter, then fills refer-licence data and the mapped edit
' flag. The IsMonochrome flag is passed down to ConvertAuthUserSetting, where it changes how
' colour limits on copy and print are carried over.
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V52toV64.Common
Namespace V52toV64.UserAuth
''' <summary>
''' Every member is Shared and keeps no state between calls, so each conversion depends only on its
''' arguments and on the objects it is given.
''' </summary>
Public Class CUser

    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Create new collection which maps source collection
    ''' </summary>
    ''' 
    ''' <param name="sourceList">source class</param>
    ''' <param name="oAppOption">Option info</param>
    ''' <returns>new dest collection</returns>
    ''' --------------------------------------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection,
                                        ByVal oAppOption As InterfaceDefine.AppOption.CAppOption,
                                        ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfoCollection

        ' The result is a new collection and sourceList is only read; an empty source gives an
        ' empty collection.
        Dim ret As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfoCollection = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfoCollection()

        For Each sourceSetting As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem allocate a new V64 user. A Nothing entry
            ' in sourceList comes back as Nothing and is still added, so the result has exactly
            ' one entry per source entry.
            ret.Add(ConvertItem(sourceSetting, Nothing, oAppOption, IsMonochrome))
        Next
        Return ret

    End Function


    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Copy Collection
    ''' </summary>
    ''' 
    ''' <param name="sourceList">Source class</param>
    ''' <param name="destList">Destination class</param>
    ''' <param name="intStartIndex"> Start Index in destination</param>
    ''' <returns>Total convert object</returns>
    ''' --------------------------------------------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection,
                                          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfoCollection,
                                          ByVal intStartIndex As Integer,
                                          ByVal oAppOption As InterfaceDefine.AppOption.CAppOption,
                                          ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer
        Dim newindex As Integer
        ' Holds the destination indices that may be overwritten and grows by one slot per match
        ' through ReDim Preserve; it stays Nothing when nothing matches, which is why the writing
        ' loop is guarded by editcount.
        Dim editflagAddList() As Integer = Nothing
        Dim editcount As Integer = 0
        ' destindex is both the next slot of editflagAddList to fill and, at the end, the number
        ' of users written.
        Dim destindex As Integer = 0

        ' When intStartIndex is past the last destination index, destList is left untouched
        ' and 0 is returned.
        If intStartIndex >= destList.Count Then
            '' Nothing to do
        Else
            For i = intStartIndex To destList.Count - 1
                ' Only destination entries whose V64 flag is Appended or Modified can be
                ' overwritten; every other flag is skipped and that entry keeps its contents.
                Select Case destList(i).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended,
                         DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Else
                        Continue For
                End Select

                ' Example: with five destination entries and start index 1, where entries 1 and 3
                ' are Appended or Modified, this gives editflagAddList = {1, 3} and editcount = 2.
                ReDim Preserve editflagAddList(editcount)
                editflagAddList(editcount) = i
                editcount += 1
            Next

            If editcount > 0 Then
                ' Source entries flagged Add, Disable or Update are written in order into the
                ' collected slots: the first into editflagAddList(0), the second into
                ' editflagAddList(1), and so on. Once every collected slot is written, the
                ' remaining source entries are not.
                For Each sourceSetting As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo In sourceList
                    ' Source users with any flag other than these three are passed over without
                    ' using up a destination slot.
                    Select Case sourceSetting.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended,
                             DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered,
                             DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' Continuing the example, a third matching source user finds destindex
                            ' = 2 = editcount and ends the loop, so the function returns 2.
                            If destindex >= editcount Then Exit For
                            ' ConvertItem fills the existing destination object in place, so its
                            ' return value is not needed; that entry's AuthUserSetting is replaced
                            ' and its counters are rebuilt.
                            ConvertItem(sourceSetting, destList(editflagAddList(destindex)), oAppOption, IsMonochrome)
                            destindex += 1
                    End Select
                Next
            End If
        End If

        ' The return value is the number of destination entries overwritten, never more than the
        ' number of eligible slots found.
        Return (destindex)

    End Function


    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Convert from class CUserInfo to CUserInfo
    ''' </summary>
    ''' 
    ''' <param name="source">Source class</param>
    ''' <param name="dest">Destination class</param>
    ''' <param name="oAppOption">option infomation</param>
    ''' <returns>Converted object</returns>
    ''' --------------------------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo,
                                       ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfo,
                                       ByVal oAppOption As InterfaceDefine.AppOption.CAppOption,
                                       ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfo


        ' A Nothing source yields Nothing and leaves dest untouched, which is how CreateCollection
        ' ends up adding Nothing entries.
        If source Is Nothing Then
            Return Nothing
        End If

        ' When called from MoveCollection, dest is an existing entry, so any field not set below
        ' keeps its previous value.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfo()
        End If

        With dest
            ' AuthUserSetting is always replaced by a newly built object, discarding any setting
            ' already on dest. This step must run before the card-data and refer-licence steps
            ' below, because they write into the new object.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
            Dim i As Integer
            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Card data is carried over only when the source method equals "CardAuth"; for
                    ' any other method, dest's UserAuthData is left as it was.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' CardAuthData is taken from the source's AuthUserSetting, not from
                        ' UserAuthData, and is stored on the setting created above.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            ' Without a source AuthCounter, the destination keeps whatever counter it already had.
            If source.AuthCounter IsNot Nothing Then
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthCounter()
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo       ''done
                    .UserType = source.AuthCounter.UserType  ''done
                    i = 0

                    ' Each of the five counter lists gets a new collection and is refilled item by
                    ' item, so old destination counters are never merged with the source's; an
                    ' empty source list gives an empty destination list.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' Refer-level values are copied onto the freshly converted setting, not onto any
            ' earlier one.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting

                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim UserReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CUserReferLicenceGroup
                ' Appends 20 groups numbered "1" to "20" as strings. The source's group settings
                ' are not read, so each group holds only its number plus whatever the V64 group
                ' object sets by default.
                For i = 1 To 20
                    UserReferLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                    UserReferLicenceGroup.ReferGroupNo = i.ToString()
                    .ReferGroupList.Add(UserReferLicenceGroup)
                Next
            End With


            ' The edit flag is translated by CCommon.GetEditFlag rather than assigned directly,
            ' because V52 and V64 each define their own EEditFlag type.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V52toV64.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Convert from class CAuthUserSetting to CAuthUserSetting
    ''' </summary>
    ''' 
    ''' <param name="source">Source class</param>
    ''' <param name="dest">Destination class</param>
    ''' <param name="oAppOption">option infomation</param>
    ''' <returns>Converted object</returns>
    ''' --------------------------------------------------------------------------------------------------
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting,
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting,
                                                  ByVal oAppOption As InterfaceDefine.AppOption.CAppOption,
                                                  ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting

        ' Callers in this class pass Nothing, so a new setting is created here; because dest is
        ' ByRef, a caller passing a variable also has the new object assigned to it.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting()
        End If

        With dest
            .AuthNo = source.AuthNo   ''done
            .UserType = source.UserType    ''done
            .Address = source.Address      ''done
            .UserName = source.UserName      ''done
            .OverWritePassword = source.OverWritePassword ''done
            .Password = source.Password   ''done
            .TargetTrackType = source.TargetTrackType              ''done
            .TrackID = source.TrackID  ''done
            .TrackName = source.TrackName  ''done
            .IconID = source.IconID   ''done
            .AccountStop = source.AccountStop ''done

            With .TotalPrint
                .Limit = source.TotalPrint.Limit  ''done
                .IsLimitOn = source.TotalPrint.IsLimitOn ''done
            End With

            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn ''done
                .IsPrint = source.BwPrint.IsPrint  ''done
                .Limit = source.BwPrint.Limit ''done
            End With

            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn ''done
                .IsPrint = source.ColorPrint.IsPrint ''done
                .Limit = source.ColorPrint.Limit ''done
            End With

            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint ''done
                .IsEnableScan = source.FunctionLimit.IsEnableScan   ''done
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend ''done
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy ''done
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend ''done
                .IsEnableBox = source.FunctionLimit.IsEnableBox  ''done
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput   ''done
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb  ''done
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice ''done
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint ''done
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead ''done
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser ''done
                ' For a monochrome target, the value "BlackOnly" for copy, print and print-send is
                ' widened to "All", and every other value passes through. Example: EnableCopy2
                ' "BlackOnly" becomes "All" when IsMonochrome is True but stays "BlackOnly"
                ' otherwise.
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    'Monochrome Setting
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

                ' Scan and fax-send limits are copied unchanged whatever IsMonochrome is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            ' Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied as given; no
            ' agreement between them is enforced here.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn  ''done
                .Limit = source.BoxNumberLimit.Limit   ''done
                ' add at di3.0
                .LimitOn = source.BoxNumberLimit.LimitOn     ''done
                .LimitValue = source.BoxNumberLimit.LimitValue  ''done
            End With

        End With

        Return dest

    End Function

    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Convert from class CTypeCounter to CTypeCounter
    ''' </summary>
    ''' 
    ''' <param name="source">Source class</param>
    ''' <param name="dest">Destination class</param>
    ''' <returns>Converted object</returns>
    ''' --------------------------------------------------------------------------------------------------
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter,
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter

        ' A destination counter is created when none is given; only CounterType and Count are
        ' copied.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType ''done
            .Count = source.Count ''done
        End With

        Return dest

    End Function


    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Convert from class CSizeCounter to CSizeCounter
    ''' </summary>
    ''' 
    ''' <param name="source">Source class</param>
    ''' <param name="dest">Destination class</param>
    ''' <returns>Converted object</returns>
    ''' --------------------------------------------------------------------------------------------------
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter,
                                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter

        ' Works the same way as ConvertTypeCounter but for size counters: a new object when dest
        ' is Nothing, with SizeCode and Count copied.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode  ''done
            .Count = source.Count   ''done
        End With

        Return dest

    End Function

End Class
End Namespace
