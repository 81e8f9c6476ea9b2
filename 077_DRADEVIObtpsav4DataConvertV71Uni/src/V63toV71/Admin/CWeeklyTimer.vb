' Copies a V63 weekly timer admin setting into its V71 counterpart, field by field, with no value
' transformed on the way. ConvertItem is the entry point. It fills or creates the V71 object and
' hands the setting list to ConvertList. It passes the lunch and overtime parts to
' ConvertLunchTime and ConvertOverTime, then copies the two permission flags itself. ConvertItem,
' ConvertLunchTime and ConvertOverTime take a ByRef dest: each reuses the object the caller
' supplies, or creates one and writes it back into the caller's variable when given Nothing.
Option Strict On
Option Explicit On

'using
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device
Imports V63 = DRADEVIO.bt.psa.v4.DataObjectV63
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71

Namespace V63toV71.Admin

    ''' <summary>
    ''' Class CWeeklyTimer
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        '************************************************************************************************
        ' Function:		ConvertItem
        ' Description:	Convert class to object
        ' Returns:		DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Parameter:	DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Remark:      
        '************************************************************************************************
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                    As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so when the caller passes Nothing the object created here also
            ' replaces the caller's variable; a supplied object is updated in place and keeps any
            ' fields not assigned below.
            If IsNothing(dest) = True Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                'IsEnable
                .IsEnable = source.IsEnable

                'WeeklyTimerSettingList
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list gets a fresh empty V71 collection; ConvertList would
                    ' give the same result, since its loop then runs from 0 to -1 and adds
                    ' nothing.
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    ' The CType names the V63 collection type that ConvertList takes; a list of
                    ' three settings, for example, comes back as a new collection of three in the
                    ' same order.
                    .WeeklyTimerSettingList = ConvertList(CType(source.WeeklyTimerSettingList, V63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection))
                End If

                ' LunchTime
                .LunchTime = ConvertLunchTime(CType(source.LunchTime, V63.Device.AdminSetting.Permanent.Parameter.CLunchTime), _
                                              .LunchTime)

                ' OverTime
                .OverTime = ConvertOverTime(CType(source.OverTime, V63.Device.AdminSetting.Permanent.Parameter.COverTime), _
                                            .OverTime)

                ' Permission
                .Permission.FaxPrint = source.Permission.FaxPrint
                ' Permission is not replaced: the two flags are written into whatever Permission
                ' object dest already holds, whereas LunchTime and OverTime above pass dest's
                ' current object to their converters as the dest to reuse or create.
                .Permission.PcPrint = source.Permission.PcPrint

            End With
            ' The returned reference is the same object now held in the caller's dest variable.
            Return dest
        End Function

        ''' <summary>
        ''' WeeklyTimerSettingList :  
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As V63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                          As V71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim index As Integer = 0
            ' A new collection is built on every call, so the V71 object never receives the source
            ' collection itself.
            Dim list As New V71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            ' Items are appended in index order, so position i in the result holds the conversion
            ' of source item i; a Count of 0 makes the range 0 To -1 and the body never runs.
            For index = 0 To sourceList.Count - 1
                ' Each setting gets its own new V71 object; the OnTime and OffTime values below
                ' are written into the sub-objects this new setting holds after construction.
                Dim mData As New V71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                ' IsEnable : CWeeklyTimerSetting
                mData.IsEnable = sourceList.Item(index).IsEnable
                ' Week
                mData.Week = sourceList.Item(index).Week

                With mData
                    ' OnTime
                    With .OnTime
                        ' Each time point carries four values, the enable flag, GMT direction,
                        ' hour and minute, all copied unchanged from the V63 item.
                        .Enable = sourceList.Item(index).OnTime.Enable
                        .GmtDirection = sourceList.Item(index).OnTime.GmtDirection
                        .Hour = sourceList.Item(index).OnTime.Hour
                        .Minute = sourceList.Item(index).OnTime.Minute
                    End With
                    ' OffTime
                    With .OffTime
                        .Enable = sourceList.Item(index).OffTime.Enable
                        .GmtDirection = sourceList.Item(index).OffTime.GmtDirection
                        .Hour = sourceList.Item(index).OffTime.Hour
                        .Minute = sourceList.Item(index).OffTime.Minute
                    End With
                End With
                list.Add(mData)
            Next
            Return list
        End Function

        ''' <summary>
        ''' LunchTime : CLunchTime
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As V63.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As V71.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                          As V71.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same reuse-or-create rule as ConvertItem: the caller's variable receives the new
            ' object only when it passed Nothing.
            If IsNothing(dest) = True Then
                dest = New V71.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            With dest
                ' IsEnable
                .IsEnable = source.IsEnable
                ' OnTime
                With .OnTime
                    ' On and off times are copied separately with all four parts each, so a time
                    ' whose Enable is off still keeps its hour and minute values.
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                ' OffTime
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
        ''' OverTime  :  COverTime
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As V63.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As V71.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                     As V71.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Reuse-or-create as in the other converters; only the enable flag, the password and
            ' the password enable flag are copied, so any other fields of a supplied dest keep
            ' their values.
            If IsNothing(dest) = True Then
                dest = New V71.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as stored, with no change of form.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class

End Namespace
