Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V53toV72.Admin
    '-----------------------------------------------------------------------------
    ' Class   : V53toV72.Admin.CWeeklytimer
    ' Context : Convert Object From V53 to V72
    ' History : [V1.00]     2011/05/19  Create new
    '           [IT-5082]   2011/10/13  Convert fail when customer set On>Off at many case following it set Off>On.
    '-----------------------------------------------------------------------------
    Public Class CWeeklyTimer
        '''-----------------------------------------------------------------------------
        ''' <summary>
        '''     Convert a V53 object to a V72 object </summary>
        ''' <param name="source">V53 Object</param>
        ''' <param name="dest">V72 Object</param>
        ''' <returns>The v72 object</returns>
        ''' <remarks>When dest is not Nothing then this function convert all member 
        ''' of V53 object to V72 object and reserve the member value of V72 object 
        ''' unconverted
        ''' </remarks>
        '''-----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As V53.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                        ByRef dest As V72.Device.AdminSetting.Permanent.CWeeklyTimer _
                                       ) As V72.Device.AdminSetting.Permanent.CWeeklyTimer

            ' A Nothing dest is replaced by a new instance and written back through ByRef.
            ' IsEnable, the setting list, lunch time, over time and the two permission flags are
            ' overwritten; other dest members keep their values.
            If IsNothing(dest) Then dest = New V72.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable

                '[V1.00][2011/05/19] Convert WeeklyTimerSettingList
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the property ByRef means a LunchTime created inside the call is written
                ' back to dest as well as returned. The same holds for OverTime.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only FaxPrint and PcPrint are copied; any other permission member of dest is
                ' left as it was.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        '-----------------------------------------------------------------------------
        ' Function  : ConvertList
        ' Context	: Convert a V53 List to a V72 List
        ' Detail    : When dest is not Nothing then this function add all member 
        '             of V53 List to V72 List and reserve the current member value of V72 List 
        ' Return    : The v72 List
        ' Argument  : sourceList    V53 List
        '-----------------------------------------------------------------------------
        '[V1.00][2011/05/19] Convert WeeklyTimerSettingList
        Public Shared Function ConvertList(ByVal sourceList As V53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                           ) As V72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Builds a new list with one fresh entry per source entry, in source order; the source
            ' list is only read.
            Dim I As Integer = 0
            Dim destList As New V72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For I = 0 To sourceList.Count - 1
                Dim dest As New V72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                dest.IsEnable = sourceList(I).IsEnable

                dest.Week = sourceList(I).Week

                ' On and off times are copied field by field with no ordering check, so an off
                ' time earlier than the on time is kept exactly as stored. For example, on 18:00
                ' and off 08:00 stays as is.
                With dest
                    With .OnTime
                        .Enable = sourceList(I).OnTime.Enable
                        .GmtDirection = sourceList(I).OnTime.GmtDirection
                        .Hour = sourceList(I).OnTime.Hour
                        .Minute = sourceList(I).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(I).OffTime.Enable
                        .GmtDirection = sourceList(I).OffTime.GmtDirection
                        .Hour = sourceList(I).OffTime.Hour
                        .Minute = sourceList(I).OffTime.Minute
                    End With
                End With
                destList.Add(dest)
            Next
            Return destList
        End Function

        '-----------------------------------------------------------------------------
        ' Function  : ConvertLunchTime
        ' Context	: Convert a V53 Object to a V72 Object
        ' Detail    : When dest is not Nothing then this function convert all member 
        '             of V53 object to V72 object and reserve the member value of V72 object 
        '             unconverted
        ' Return    : The v72 object
        ' Argument  : Source    V53 Object
        '             dest      V72 Object
        '-----------------------------------------------------------------------------
        '[V1.00][11/06/07] Add Convert LunchTime and OverTime
        Public Shared Function ConvertLunchTime(ByVal source As V53.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                        ByRef dest As V72.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                       ) As V72.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Follows the same pattern as ConvertItem: a Nothing dest is created and written back,
            ' and only IsEnable and the on and off times are overwritten.
            If IsNothing(dest) Then dest = New V72.Device.AdminSetting.Permanent.Parameter.CLunchTime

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

        '-----------------------------------------------------------------------------
        ' Function  : ConvertOverTime
        ' Context	: Convert a V53 Object to a V72 Object
        ' Detail    : When dest is not Nothing then this function convert all member 
        '             of V53 object to V72 object and reserve the member value of V72 object 
        '             unconverted
        ' Return    : The v72 object
        ' Argument  : Source    V53 Object
        '             dest      V72 Object
        '-----------------------------------------------------------------------------
        '[V1.00][11/06/07] Add Convert LunchTime and OverTime
        Public Shared Function ConvertOverTime(ByVal source As V53.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                        ByRef dest As V72.Device.AdminSetting.Permanent.Parameter.COverTime _
                                       ) As V72.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Only IsEnable, Password and IsPasswordEnable are set; the password is copied as
            ' stored.
            If IsNothing(dest) Then dest = New V72.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class

End Namespace
