' Converts administrator settings from the v5 object model to the v3 model by copying fields one
' by one. It covers IP filtering with its admission and rejection address ranges, and the weekly
' timer with its per-day entries, lunch time, overtime and permission flags. The item converters
' take an optional destination, create one when it is Nothing, fill it in place and return it. The
' list converters always build new objects.
Imports DRADEVIO.bt.psa.v3

Namespace V50toV30.Admin

''' <summary>
''' Converts IP filtering settings, using ConvertList for each address range entry.
''' </summary>
Public Class CIPFiltering

    ''' <summary>
    ''' IP Filteringの変換処理
    ''' </summary>
    ''' <param name="source">v5の名前空間のオブジェクト</param>
    ''' <param name="dest">v3の名前空間のオブジェクト</param>         
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        Dim iCnt As Integer = 0

        ' 第2引数がNothing時newする
        If dest Is Nothing Then
            ' The parameter is ByRef, so creating dest here also sets the caller's variable; a
            ' caller that passes a variable holding Nothing gets back a filled object both as the
            ' return value and in that variable.
            dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        End If

        ' The code relies on dest's Admission and Rejection members already existing; they are
        ' written into but never created here.
        With dest

            ' Admission
            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' Entries are appended with Add, not replaced, so a dest that already holds ranges
                ' keeps them and gets the converted ones after them. For example, a fresh dest and
                ' a source with two admission ranges end with exactly two new range objects, in
                ' source order.
                For iCnt = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(sourceList:=source.Admission.AddressRangeList(iCnt)))
                Next
            End With

            ' Rejection
            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                ' Rejection ranges are handled exactly like admission ranges, but go into the
                ' separate Rejection list.
                For iCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(sourceList:=source.Rejection.AddressRangeList(iCnt)))
                Next
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Filtering Address Range listの変換処理
    ''' </summary>
    ''' <param name="sourceList">変換元のオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' A new v3 object is made on every call, so the result never shares an instance with the
        ' v5 source; only Index, StartAddress and EndAddress are copied.
        Dim oListConvert As New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With oListConvert

            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress

        End With

        Return oListConvert

    End Function

End Class
''' <summary>
''' Weekly Timer情報の変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CWeeklyTimer

    ''' <summary>
    ''' Weekly Timer情報の変換処理
    ''' </summary>
    ''' <param name="source">v5の名前空間のオブジェクト</param>
    ''' <param name="dest">v3の名前空間のオブジェクト</param>         
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        ' 第2引数がNothing時newする
        If dest Is Nothing Then
            ' As with IP filtering, a new timer is created only when the caller passes Nothing,
            ' and the ByRef parameter hands it back to the caller as well.
            dest = New DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

        End If
        With dest
            .IsEnable = source.IsEnable

            ' An empty source list yields a new empty collection without calling ConvertList.
            ' Either way, the list already on dest is replaced, not merged, unlike the address
            ' range lists above.
            If source.WeeklyTimerSettingList.Count = 0 Then

                .WeeklyTimerSettingList = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else

                .WeeklyTimerSettingList = ConvertList(sourceList:=source.WeeklyTimerSettingList)
            End If


            ' dest's existing LunchTime is passed as the destination, so it is filled in place
            ' when present and created when Nothing, and the returned object is then assigned back
            ' to the property. OverTime is handled the same way on the next line.
            .LunchTime = DataConvertV612.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source:=source.LunchTime, dest:=.LunchTime)
            .OverTime = DataConvertV612.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source:=source.OverTime, dest:=.OverTime)

            ' Permission must already exist on dest; only its FaxPrint and PcPrint flags are
            ' copied.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Weekely Timer List情報の変換処理
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                       ) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim intCnt As Integer = 0
        ' The new collection is built even when sourceList has no entries, so the result is an
        ' empty collection rather than Nothing.
        Dim oWeeklyTimerSettingCollection As New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim oWeeklyTimerSetting As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        For intCnt = 0 To sourceList.Count - 1
            ' A fresh setting object is created on each pass, because reusing one instance would
            ' add the same object repeatedly, leaving every entry with the last source values.
            ' Seven source entries thus give seven distinct entries in the same order.
            oWeeklyTimerSetting = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With oWeeklyTimerSetting
                .IsEnable = sourceList(intCnt).IsEnable
                .Week = sourceList(intCnt).Week

                ' OnTime and OffTime are expected to exist on a newly constructed setting, since
                ' their four fields are written without creating them.
                With .OnTime
                    .Enable = sourceList(intCnt).OnTime.Enable
                    .GmtDirection = sourceList(intCnt).OnTime.GmtDirection
                    .Hour = sourceList(intCnt).OnTime.Hour
                    .Minute = sourceList(intCnt).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(intCnt).OffTime.Enable
                    .GmtDirection = sourceList(intCnt).OffTime.GmtDirection
                    .Hour = sourceList(intCnt).OffTime.Hour
                    .Minute = sourceList(intCnt).OffTime.Minute

                End With

            End With
            oWeeklyTimerSettingCollection.Add(oWeeklyTimerSetting)
        Next
        Return oWeeklyTimerSettingCollection
    End Function

    ''' <summary>
    ''' Lunch Timeの変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                            ) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' 第2引数がNothing時newする
        If dest Is Nothing Then
            dest = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        ' The OnTime and OffTime sub-objects are filled field by field, each copying Enable,
        ' GmtDirection, Hour and Minute.
        With dest
            .IsEnable = source.IsEnable
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute

            End With

        End With
        Return dest

    End Function

    ''' <summary>
    ''' Over Timeの変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        ' 第2引数がNothing時newする
        If dest Is Nothing Then
            dest = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        ' Only IsEnable, Password and IsPasswordEnable are copied; when dest was supplied, any
        ' other members it has keep their values.
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class

End Namespace
