' Converts user-authentication records from the DataObjectV71 model (aliased DataMDD72) into the
' DataObjectV611 model (aliased DataMDD711). CreateCollection builds a new destination list, while
' MoveCollection overwrites selected entries of an existing destination list in place. Both hand
' each user to ConvertItem, which fills the settings block through ConvertAuthUserSetting,
' rebuilds the counter lists through ConvertTypeCounter and ConvertSizeCounter, and maps the edit
' flag through the shared CCommon helper. The CAppOption value is passed down the chain and is
' only read when the copy, print and print-send function limits are converted.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV611.UserAuth
Imports DataMDD711 = DRADEVIO.bt.psa.v4.DataObjectV611
Imports DataMDD72 = DRADEVIO.bt.psa.v4.DataObjectV71

Namespace V71toV611.UserAuth
''' <summary>CUser Class</summary>
Public Class CUser

#Region "Define Functions"

#Region "Collection CreateCollection<Destination,Source>(List<Destination> destList,List<Source> sourceList)"
    ''' <summary> 
    ''' Create class item list
    ''' </summary>
    ''' <param name="sourceList">List(type of Source)</param>
    ''' <returns>List(type of Destination)</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataMDD72.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataMDD711.Device.UserAuth.CUserInfoCollection
        ' A new list is built on every call. Passing Nothing as dest makes ConvertItem allocate a
        ' fresh item for each source user, so the result follows the order of sourceList. For a
        ' Nothing source item, ConvertItem returns Nothing, and that value is handed to Add
        ' unchanged.
        Dim bufList As New DataMDD711.Device.UserAuth.CUserInfoCollection()

        For Each sourceItem As DataMDD72.Device.UserAuth.CUserInfo In sourceList
            bufList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
        Next
        Return bufList
    End Function
#End Region

#Region "Integer MoveCollection<Destination,Source>(ByVal sourceList As List(Of Source), ByRef destList As List(Of Destination))"
    ''' <summary>
    ''' Move items from one collection to another collection.
    ''' </summary>
    ''' <param name="sourceList">List(type of Source)</param>
    ''' <param name="destList">List(type of Destination)</param>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataMDD72.Device.UserAuth.CUserInfoCollection, ByRef destList As DataMDD711.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
        'New item
        Dim destIndex() As Integer = Nothing

        'Temporary counters
        Dim intIndex1 As Integer = 0
        ' intIndex2 counts how many destination slots were actually overwritten, and it is the
        ' return value.
        Dim intIndex2 As Integer = 0
        Dim intItemOfIndex1 As Integer

        'Index for update original list
        With destList
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < .Count Then
                ' Pass one records, in order, the indexes from intStartIndex onward whose V611
                ' edit flag is Registered or Deleted. For example, with Count 5, start 2 and
                ' qualifying flags at 2 and 4, destIndex becomes {2, 4} and intIndex1 ends at 2.
                For intItemOfIndex1 = intStartIndex To .Count - 1
                    Select Case .Item(intItemOfIndex1).EditFlag
                        Case DataMDD711.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DataMDD711.Device.Common.CEnumDefine.EEditFlag.Deleted

                            ' ReDim Preserve grows the array by one element and keeps the earlier
                            ' indexes. If no entry qualifies, destIndex stays Nothing, which is
                            ' why pass two is guarded by intIndex1 > 0.
                            ReDim Preserve destIndex(intIndex1)
                            destIndex(intIndex1) = intItemOfIndex1
                            intIndex1 += 1

                    End Select
                Next

                ' Pass two runs only when at least one slot was collected.
                If intIndex1 > 0 Then
                    'Update original item
                    For Each sourceItem As DataMDD72.Device.UserAuth.CUserInfo In sourceList
                        ' Source users are matched to slots purely by position: the nth source
                        ' user with a qualifying V71 flag overwrites the destination at
                        ' destIndex(n). Users with any other flag are skipped and use up no slot.
                        Select Case sourceItem.EditFlag
                            Case DataMDD72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataMDD72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataMDD72.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' The loop stops once every collected slot has been filled. Any
                                ' further qualifying source users are dropped, and destIndex is
                                ' never read past its last element.
                                If intIndex2 >= intIndex1 Then Exit For
                                ' Passing the existing entry makes ConvertItem fill that object
                                ' rather than allocate a new one, so the returned reference is not
                                ' needed.
                                ConvertItem(sourceItem, .Item(destIndex(intIndex2)), oAppOption)
                                intIndex2 += 1
                        End Select
                    Next
                End If
            End If
        End With

        ' Returns a value from 0 to intIndex1. For example, two collected slots but only one
        ' qualifying source user returns 1.
        Return intIndex2

    End Function
#End Region

#Region "<Destination> ConvertItem<Destination,Source>(ByVal source As Source, ByVal dest As Destination)"
    ''' <summary>
    ''' Convert item
    ''' </summary>
    ''' <param name="source">Source(type of Source)</param>
    ''' <param name="dest">Destination(type of Destination)</param>
    ''' <returns>Destination Item</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataMDD72.Device.UserAuth.CUserInfo, ByVal dest As DataMDD711.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataMDD711.Device.UserAuth.CUserInfo
        ' A Nothing source yields Nothing, and a supplied dest is left untouched.
        If source Is Nothing Then
            ConvertItem = Nothing
        Else
            If dest Is Nothing Then
                ' A Nothing dest is replaced by a new item, which is the path CreateCollection
                ' depends on.
                dest = New DataMDD711.Device.UserAuth.CUserInfo()
            End If

            With dest
                ' AuthUserSetting is always replaced by a freshly converted object, because
                ' Nothing is passed as its dest. This must run first: the card block and the
                ' refer-licence blocks below write into dest.AuthUserSetting, and those writes
                ' would be lost if the replacement happened afterwards.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)


                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Only card-authentication data is carried over. For any other
                        ' DeviceAuthMethod, the destination's UserAuthData and CardAuthData are
                        ' left as they were.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then

                            'User Authentication Data
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            'Card Authentication Data
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                        End If

                    End With
                End If


                'User Authentication Counter 
                If source.AuthCounter IsNot Nothing Then
                    ' The counter object is rebuilt from scratch, so any counters the destination
                    ' already held are discarded. When source.AuthCounter is Nothing,
                    ' dest.AuthCounter keeps its previous value.
                    .AuthCounter = New DataMDD711.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        ''For whole machines' counters
                        .TotalCounterList = New DataMDD711.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five lists is copied element by element in source order, and
                        ' an empty source list gives an empty destination list. The loops read
                        ' Count on every source list directly, so none of them may be Nothing.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        ''For copy machines' counters
                        .CopyCounterList = New DataMDD711.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        ''For print machines' counters
                        .PrintCounterList = New DataMDD711.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        ''For scan machines' counters
                        .ScanFaxCounterList = New DataMDD711.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ''For whole machines' sizes
                        .TotalSizeCounterList = New DataMDD711.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' The refer-level values land in the AuthUserSetting object created above.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'Target user to device setting
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim refLicGroup As DataMDD711.Device.UserAuth.Parameter.CUserReferLicenceGroup

                    ' Twenty groups numbered "1" through "20" are appended, each a new object with
                    ' only ReferGroupNo set. Nothing is read from the source's group setting.
                    For iCnt As Integer = 1 To 20
                        refLicGroup = New DataMDD711.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        refLicGroup.ReferGroupNo = iCnt.ToString()
                        .ReferGroupList.Add(refLicGroup)
                    Next
                End With

                ' The flag is mapped rather than assigned because the two models declare separate
                ' EEditFlag enums.
                .EditFlag = DataConvertV71.UnityToUnity.V71toV611.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' When dest was supplied, the same object is returned.
            ConvertItem = dest

        End If

    End Function
#End Region

#Region "ConvertAuthUserSetting"
    ''' <summary>Authentication Setting Convert</summary>
    ''' <param name="source">Input large category item</param>
    ''' <param name="dest">Output large category item</param>
    ''' <returns>large category item</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataMDD72.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataMDD711.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DataMDD711.Device.UserAuth.Parameter.CAuthUserSetting
        ' Because dest is ByRef, a newly created object is also written back to the caller's
        ' variable. ConvertItem passes a literal Nothing, so it only receives the return value.
        ' source is dereferenced unconditionally, so it must not be Nothing.
        If dest Is Nothing Then
            dest = New DataMDD711.Device.UserAuth.Parameter.CAuthUserSetting()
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

            '<Total Print>
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            '<Print B/W>
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            '<Print Color>
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            '<Send Color>
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            '<Function limit>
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
                ' These three fields are the only ones routed through
                ' ConvertFunctionLimitV71toV611forPrint together with oAppOption. The scan and
                ' fax-send second-generation values are copied unchanged.
                .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV71toV611forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV71toV611forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV71toV611forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
            '<Box count limit>
            With .BoxNumberLimit
                ' All four box-limit fields are copied, including both the IsLimitOn/Limit pair
                ' and the LimitOn/LimitValue pair.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With
        Return dest
    End Function
#End Region

#Region "TypeCounter"
    ''' <summary>
    ''' Copies the counter type and count into dest, creating dest when it is Nothing and writing it
    ''' back through ByRef. ConvertItem always passes Nothing, so each entry gets its own new
    ''' counter.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataMDD72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataMDD711.Device.UserAuth.Parameter.CTypeCounter) As DataMDD711.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataMDD711.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function
#End Region

#Region "SizeCounter"
    ''' <summary>
    ''' Copies the size code and count into dest, creating dest when it is Nothing. ConvertItem
    ''' passes Nothing, so every size entry is newly allocated.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataMDD72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataMDD711.Device.UserAuth.Parameter.CSizeCounter) As DataMDD711.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataMDD711.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
#End Region

#End Region

End Class
End Namespace
