' Converts user-authentication records from the V70 data objects into the V74 ones.
' CreateCollection builds a new V74 item for every source user. MoveCollection instead overwrites
' existing V74 items that are flagged Modified or Deleted. Both go through ConvertItem, which
' hands the settings block to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter
' or ConvertSizeCounter. IsMonochrome is passed down unchanged and only alters how the
' EnableCopy2, EnablePrint2 and EnablePrintSend2 values are copied.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V70toV74.Common

Namespace V70toV74.UserAuth

    Public Class CUser

        ''' <summary>
        ''' Builds a new destination list whose order and length match sourceList, ignoring edit
        ''' flags. Because ConvertItem returns Nothing for a Nothing source, a Nothing entry in
        ''' sourceList becomes a Nothing entry in the result.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV70.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption, _
                                                ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CUserInfoCollection

            Dim resultList As DataObjectV74.Device.UserAuth.CUserInfoCollection
            resultList = New DataObjectV74.Device.UserAuth.CUserInfoCollection()

            For Each sourceItem As DataObjectV70.Device.UserAuth.CUserInfo In sourceList

                ' Passing Nothing as dest makes ConvertItem allocate a fresh V74 user for this
                ' entry.
                resultList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))

            Next

            Return resultList

        End Function

        ''' <summary>
        ''' Writes changed source users into destination slots already marked as changed, and
        ''' returns how many were written. Only the items inside destList are altered; the list
        ''' itself keeps its length and is never replaced.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV70.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption, _
                                              ByVal IsMonochrome As Boolean) As Integer

            ' Grows by one element per matching slot, so it holds the qualifying destination
            ' indices in ascending order.
            Dim intDestIndex() As Integer = Nothing
            Dim intDestCount As Integer = 0
            Dim intSourceCount As Integer = 0

            With destList

                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then

                    Dim intDestLoop As Integer
                    ' First pass collects every slot from intStartIndex onward whose flag is
                    ' Modified or Deleted. For example, with intStartIndex 2 and matching flags at
                    ' indices 2 and 4 only, the array becomes {2, 4} and intDestCount becomes 2.
                    For intDestLoop = intStartIndex To .Count - 1

                        Select Case .Item(intDestLoop).EditFlag

                            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ReDim Preserve intDestIndex(intDestCount)

                                intDestIndex(intDestCount) = intDestLoop

                                intDestCount = intDestCount + 1

                        End Select

                    Next intDestLoop

                    ' With no eligible slots the source is never read and 0 is returned.
                    If intDestCount > 0 Then

                        ' Second pass pairs the qualifying source users, taken in list order, with
                        ' the collected slots. Continuing the example, three
                        ' Appended/Modified/Deleted source users fill dest(2) and dest(4), the
                        ' third is dropped, and 2 is returned.
                        For Each sourceItem As DataObjectV70.Device.UserAuth.CUserInfo In sourceList

                            Select Case sourceItem.EditFlag

                                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted

                                    ' Stops once every collected slot has been filled, so the
                                    ' array is never indexed past its end.
                                    If intSourceCount >= intDestCount Then Exit For
                                    ' ConvertItem also overwrites the slot's EditFlag with the
                                    ' converted source flag.
                                    ConvertItem(sourceItem, .Item(intDestIndex(intSourceCount)), oAppOption, IsMonochrome)

                                    intSourceCount = intSourceCount + 1

                            End Select

                        Next sourceItem

                    End If

                End If

            End With
            Return intSourceCount

        End Function

        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing, from source and returns it. A Nothing
        ''' source returns Nothing without touching dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV70.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV74.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption, _
                                           ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CUserInfo

            If source Is Nothing = True Then
                Return Nothing

            End If
            If dest Is Nothing = True Then
                dest = New DataObjectV74.Device.UserAuth.CUserInfo

            End If
            With dest
                ' Replaces dest's whole AuthUserSetting with a freshly built object, discarding
                ' any previous one. Later steps write into this new object, so this line must run
                ' first.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                ' Authentication data is copied only for the "CardAuth" method. For any other
                ' method, or when source.UserAuthData is Nothing, dest keeps the UserAuthData
                ' object and values it already had.
                If source.UserAuthData IsNot Nothing = True Then
                    With .UserAuthData

                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Stored on the new AuthUserSetting from the call above. It would be
                            ' lost if that call came after this line.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                        End If

                    End With

                End If

                ' A new counter object replaces dest's counter only when the source has one. Every
                ' source counter list must then be non-Nothing, because each Count is read without
                ' a check.
                If source.AuthCounter IsNot Nothing = True Then

                    .AuthCounter = New CAuthCounter

                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo

                        .UserType = source.AuthCounter.UserType

                        Dim loop1 As Integer = 0

                        ' Each list is rebuilt from scratch with one converted entry per source
                        ' entry, in the same order.
                        .TotalCounterList = New CTypeCounterCollection

                        For loop1 = 0 To source.AuthCounter.TotalCounterList.Count - 1

                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(loop1), Nothing))

                        Next loop1

                        .CopyCounterList = New CTypeCounterCollection

                        For loop1 = 0 To source.AuthCounter.CopyCounterList.Count - 1

                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(loop1), Nothing))

                        Next loop1

                        .PrintCounterList = New CTypeCounterCollection

                        For loop1 = 0 To source.AuthCounter.PrintCounterList.Count - 1

                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(loop1), Nothing))

                        Next loop1

                        .ScanFaxCounterList = New CTypeCounterCollection

                        For loop1 = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1

                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(loop1), Nothing))

                        Next loop1

                        ' Size counters go through ConvertSizeCounter; the four lists above go
                        ' through ConvertTypeCounter.
                        .TotalSizeCounterList = New CSizeCounterCollection

                        For loop1 = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1

                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(loop1), Nothing))

                        Next loop1

                    End With

                End If

                ' Reads source.AuthUserSetting.ReferLicence without a null check, so the source
                ' must carry these nested objects.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting

                    ' Adds 20 groups numbered "1" through "20" with only ReferGroupNo set. Nothing
                    ' is copied from the source groups. The groups land on the setting object
                    ' created at the start of this call, so repeated conversion into the same dest
                    ' does not stack groups from earlier calls.
                    For icntGroupIndex As Integer = 1 To 20

                        Dim ReferLicenceGroup As New DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup

                        ReferLicenceGroup.ReferGroupNo = icntGroupIndex.ToString

                        .ReferGroupList.Add(ReferLicenceGroup)

                    Next

                End With

                ' The V70 flag is translated by CCommon.GetEditFlag rather than copied directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the settings field by field into dest, allocating dest when it is Nothing.
        ''' Because dest is ByRef, the caller's variable receives the new object. Source and each
        ''' nested block read here must be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption, _
                                                      ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing = True Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting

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

                ' Only IsSend is carried over for colour sending.
                .ColorSend.IsSend = source.ColorSend.IsSend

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

                    ' For colour devices the three values are copied unchanged.
                    If IsMonochrome = False Then

                        .EnableCopy2 = source.FunctionLimit.EnableCopy2

                        .EnablePrint2 = source.FunctionLimit.EnablePrint2

                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

                    Else

                        ' On a monochrome target, "BlackOnly" is widened to "All"; any other value
                        ' passes through. For example, a source EnableCopy2 of "BlackOnly" becomes
                        ' "All", while any other value is stored as it stands.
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

                    ' Scan and fax send limits are copied as they are, whatever IsMonochrome says.
                    .EnableScan2 = source.FunctionLimit.EnableScan2

                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                ' whichever pair the V74 object uses is populated.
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
        ''' Copies the counter type and count. When dest is Nothing it allocates a new object, and
        ''' because dest is ByRef the caller's variable receives it. Source must be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing = True Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

            End If
            With dest

                .CounterType = source.CounterType

                .Count = source.Count

            End With
            Return dest

        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, but keyed by SizeCode instead of CounterType.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing = True Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

            End If

            With dest

                .SizeCode = source.SizeCode

                .Count = source.Count

            End With
            Return dest

        End Function

    End Class
End Namespace
