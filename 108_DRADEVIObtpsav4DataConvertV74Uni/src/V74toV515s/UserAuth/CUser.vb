' Converts user authentication records from the V74 data model into the V515s model, either as a
' new collection or by writing into existing V515s entries. CreateCollection and MoveCollection
' both send each record through ConvertItem. ConvertItem rebuilds the auth user setting with
' ConvertAuthUserSetting and the usage counters with ConvertTypeCounter and ConvertSizeCounter.
' MoveCollection pairs V74 records that carry a pending edit with V515s slots already flagged
' Modified or Registered, in list order. Every member is Shared and keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V74toV515s.UserAuth
    Public Class CUser

#Region "CreateCollection"
        ''' <summary>
        ''' Builds a new V515s collection with one converted entry per source entry, in source
        ''' order. A Nothing entry in sourceList comes back from ConvertItem as Nothing and is added
        ''' as such. An empty source gives an empty collection.
        ''' </summary>
        Public Overloads Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, _
            ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection
            For Each item As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return destList

        End Function

#End Region

#Region "MoveCollection"
        ''' <summary>
        ''' Overwrites existing V515s entries in place instead of appending, and returns how many
        ''' were written. destList is never reassigned, so passing it ByRef has no effect on the
        ''' caller's variable.
        ''' </summary>
        Public Overloads Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As CAppOption) As Integer

            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim idxInDestList As Integer = 0
            Dim arrEditFlag() As Integer = Nothing

            Dim dat515List As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection

            dat515List = destList
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= (dat515List.Count - 1) Then
                ' First pass collects, in ascending order, the indexes of every target entry from
                ' intStartIndex on whose flag is Modified or Registered. For example, start 1 with
                ' flags at 1..4 of other, Modified, Registered, other gives arrEditFlag = {2, 3}
                ' and j = 2.
                For i = intStartIndex To dat515List.Count - 1
                    If dat515List(i).EditFlag = EEditFlag.Modified OrElse _
                      dat515List(i).EditFlag = EEditFlag.Registered Then
                        ' The array grows by one slot per match, so after the loop j equals the
                        ' number of usable target slots.
                        ReDim Preserve arrEditFlag(j)
                        arrEditFlag(j) = i
                        j = j + 1
                    End If
                Next
                ' With no usable slot, sourceList is not read at all and 0 is returned.
                If j > 0 Then
                    For Each dat74 As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo In sourceList
                        Select Case dat74.EditFlag
                            ' Only V74 records that are Registered, Modified or Appended take a
                            ' slot; records with any other flag are skipped and do not consume an
                            ' index.
                            Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Stops once every collected slot is filled, so surplus edited
                                ' source records are dropped. Continuing the example, with source
                                ' flags Appended, other, Modified, Registered, the first goes to
                                ' index 2, the third to index 3, and the loop exits on the fourth.
                                If idxInDestList >= j Then Exit For
                                ' The target object is updated in place through ConvertItem, so
                                ' the result value is not needed.
                                ConvertItem(dat74, dat515List(arrEditFlag(idxInDestList)), oAppOption)
                                idxInDestList = idxInDestList + 1
                        End Select
                    Next
                End If
            End If
            dat515List = Nothing

            ' The count can be less than j when sourceList has fewer edited records than there are
            ' slots.
            Return idxInDestList

        End Function

#End Region

#Region "ConvertItem"
        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing, from source and returns it. When dest
        ''' is given, its AuthUserSetting and AuthCounter are replaced by new objects rather than
        ''' merged.
        ''' </summary>
        Public Overloads Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo, _
            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfo, _
            ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfo

            ' A Nothing source yields Nothing, which CreateCollection then adds as is.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfo

            With dest
                ' Always builds a fresh setting and discards any setting dest already held, so
                ' every later write to dest.AuthUserSetting must come after this line.
                .AuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV515s.UserAuth.CUser.ConvertAuthUserSetting( _
                                            source.AuthUserSetting, _
                                            Nothing, _
                                            oAppOption)
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Card data is copied only for the "CardAuth" method; for any other method
                        ' dest.UserAuthData keeps whatever values it already had.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Runs after the AuthUserSetting replacement above; run earlier, the
                            ' copied card data would be lost.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                If Not source.AuthCounter Is Nothing Then

                    ' When source has no counter, dest.AuthCounter is left unchanged, so a reused
                    ' dest keeps its old counters.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intIndex As Integer = 0
                        Dim intCount As Integer = 0

                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection()

                        ' Each list is rebuilt in source order. The loop bound is Count - 1, so an
                        ' empty source list runs 0 To -1 and leaves an empty list.
                        intCount = source.AuthCounter.TotalCounterList.Count - 1
                        For intIndex = 0 To intCount
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        intCount = source.AuthCounter.CopyCounterList.Count - 1

                        For intIndex = 0 To intCount
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        intCount = source.AuthCounter.PrintCounterList.Count - 1

                        For intIndex = 0 To intCount
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        intCount = source.AuthCounter.ScanFaxCounterList.Count - 1

                        For intIndex = 0 To intCount
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next

                        intCount = source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounterCollection()

                        For intIndex = 0 To intCount
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next
                    End With
                End If

                'NowSetting -> ↓Default値を補完するproc……暫定的に作った
                With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer level is copied here because ConvertAuthUserSetting does not carry
                    ' ReferLicence over.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim oReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Adds 20 groups numbered "1" to "20" as strings to the group list of the
                    ' freshly built setting, whatever the source groups were.
                    For index As Integer = 1 To 20
                        oReferLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oReferLicenceGroup.ReferGroupNo = index.ToString
                        .ReferGroupList.Add(oReferLicenceGroup)
                    Next
                End With
                ' The V74 edit flag is translated into the V515s enum through the shared helper,
                ' not copied.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV515s.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function
#End Region

#Region "Sub routine"
        ''' <summary>
        ''' source and each sub-object it reads (TotalPrint, BwPrint, ColorPrint, ColorSend,
        ''' FunctionLimit, BoxNumberLimit) are dereferenced without checks, so all must be non-null.
        ''' dest must either be Nothing or already hold those sub-objects.
        ''' </summary>
        Public Overloads Shared Function ConvertAuthUserSetting( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByVal oAppOption As CAppOption) _
        As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting

            ' Because dest is ByRef, a caller passing a Nothing variable gets the new object in
            ' it. ConvertItem passes a literal Nothing and uses only the return value.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting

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
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    '新増項目
                    If source.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                        .EnableAddressManualInput = "Off"
                    Else
                        .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    End If
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                    ' These string settings override the five booleans copied just above. Only the
                    ' exact value "Off" disables a function; any other value, even Nothing or
                    ' empty, enables it. For example, IsEnableCopy True with EnableCopy2 "Off"
                    ' ends as False.
                    With source.FunctionLimit
                        If .EnablePrint2 = "Off" Then
                            dest.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.FunctionLimit.IsEnablePrint = True
                        End If
                        If .EnablePrintSend2 = "Off" Then
                            dest.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = True
                        End If
                        If .EnableCopy2 = "Off" Then
                            dest.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.FunctionLimit.IsEnableCopy = True
                        End If
                        If .EnableScan2 = "Off" Then
                            dest.FunctionLimit.IsEnableScan = False
                        Else
                            dest.FunctionLimit.IsEnableScan = True
                        End If
                        If .EnableFaxSend2 = "Off" Then
                            dest.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = True
                        End If
                    End With

                    ' These three flags are set to True whatever the source held, overriding the
                    ' values copied earlier in this method; they must stay after those copies.
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

                End With

                ' All four limit fields are copied as they are, with no check that they agree with
                ' each other.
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
        ''' Copies the counter type and count into dest, or into a new counter when dest is Nothing.
        ''' ConvertItem passes Nothing, so each call there makes a new object.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter) _
        As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            ' The result is returned by assigning to the function name, which gives the same value
            ' the ByRef dest now holds.
            ConvertTypeCounter = dest

        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, but keyed by paper size code instead of counter
        ''' type.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter) _
        As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            ConvertSizeCounter = dest

        End Function
#End Region

    End Class
End Namespace
