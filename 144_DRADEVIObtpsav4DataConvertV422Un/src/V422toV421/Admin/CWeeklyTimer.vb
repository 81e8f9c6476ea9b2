' Copies a device's weekly on/off timer settings from the V422 data objects into their V421
' counterparts, field by field and with no value changes. ConvertItem fills a caller-supplied or
' newly created destination, rebuilds the schedule list through ConvertList, and hands the
' lunch-time and over-time blocks to ConvertLunchTime and ConvertOverTime. Each of these reuses
' its destination when one is passed and creates one only when it is Nothing. No method checks the
' source or its nested parts for Nothing. Nested destination parts such as OnTime, OffTime and
' Permission are written into rather than created, so they must already exist.
Imports System
Imports System.Collections.Generic

Imports KMV4 = DRADEVIO.bt.psa.v4

Namespace V422toV421.Admin

    ''' <summary>
    ''' Class Information
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

#Region "Convert Source"
        ''' <summary>
        ''' Convert WeeklyTimer
        ''' </summary>
        ''' <param name="source">KMV4.DataObjectV422.Device.AdminSetting.Permanent.WeeklyTimer</param>
        ''' <param name="dest">DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.WeeklyTimer</param>
        ''' <returns>DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.WeeklyTimer</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
            ByVal source As KMV4.DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer _
            , ByRef dest As KMV4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer) _
        As KMV4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim iLoopCount As Integer = 0

            ' dest is ByRef, so when it arrives as Nothing the new object is also written back
            ' into the caller's variable; an existing dest is updated in place and keeps any
            ' members this method does not set.
            If dest Is Nothing _
                Then dest = New KMV4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer()

            ' LunchTime and OverTime pass dest's own current sub-objects as the destination, so
            ' those are updated in place when present and created only when Nothing; the two
            ' permission flags below are copied between members of the same name on the V422 and
            ' V421 permission objects.
            With dest
                '97 IsEnable
                .IsEnable = source.IsEnable()
                '98 WeeklyTimerSetting List
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Both branches replace whatever list dest held before; with zero source
                    ' entries a fresh empty collection is assigned, which matches what ConvertList
                    ' would return for an empty list.
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    ' ConvertList returns a brand-new collection, so entries from an earlier dest
                    ' list are dropped, not merged; for three source entries the result holds
                    ' three new V421 entries in the same order.
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                '101 LunchTime
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime())
                '102 OverTime
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                '103 IsPrint
                .Permission.FaxPrint = source.Permission.FaxPrint()
                '104 IsPullScan
                .Permission.PcPrint = source.Permission.PcPrint()

            End With

            ' The returned object is the same instance now held in the caller's dest variable.
            Return dest

        End Function

        ''' <summary>
        ''' Convert WeeklyTimerSettingList
        ''' </summary>
        ''' <param name="sourceList">KMV4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection</param>
        ''' <returns>KMV4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
            ByVal sourceList As KMV4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As KMV4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim iLoopCount As Integer = 0
            ' A new collection is built on every call, so the result never shares the source's
            ' container.
            Dim destList As New KMV4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim dest As KMV4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' With a Count of 0 the upper bound is -1 and the loop body never runs, so an empty
            ' collection is returned; a Nothing sourceList raises an exception here.
            For iLoopCount = 0 To sourceList.Count() - 1

                ' A fresh setting on each iteration keeps the entries independent; reusing one
                ' object would leave the list holding the same instance several times.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                With dest
                    '97 IsEnable
                    .IsEnable = sourceList(iLoopCount).IsEnable
                    '98 Week
                    .Week = sourceList(iLoopCount).Week()

                    '99 WeeklyTimerSetting OnTime
                    With .OnTime
                        ' OnTime is not created here, so this relies on the new V421 setting's
                        ' constructor having built it; all four time fields, GmtDirection
                        ' included, are copied unchanged.
                        .Enable = sourceList(iLoopCount).OnTime.Enable()
                        .GmtDirection = sourceList(iLoopCount).OnTime.GmtDirection()
                        .Hour = sourceList(iLoopCount).OnTime.Hour()
                        .Minute = sourceList(iLoopCount).OnTime.Minute()
                    End With

                    '100 WeeklyTimerSetting OffTime
                    With .OffTime
                        ' OffTime follows the same rule as OnTime and needs the same pre-built
                        ' sub-object.
                        .Enable = sourceList(iLoopCount).OffTime.Enable()
                        .GmtDirection = sourceList(iLoopCount).OffTime.GmtDirection()
                        .Hour = sourceList(iLoopCount).OffTime.Hour()
                        .Minute = sourceList(iLoopCount).OffTime.Minute()
                    End With
                End With

                ' Appending in loop order keeps position i of the source at position i of the
                ' result.
                destList.Add(dest)
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Convert LunchTime
        ''' </summary>
        ''' <param name="source">KMV4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.LunchTime</param>
        ''' <param name="dest">DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.LunchTime</param>
        ''' <returns>DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.LunchTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime( _
            ByVal source As KMV4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime _
            , ByRef dest As KMV4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
            As KMV4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' As in ConvertItem, a Nothing dest is replaced and written back through ByRef;
            ' otherwise the passed object is filled in place.
            If dest Is Nothing _
                Then dest = New KMV4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime()

            With dest
                '101 LunchTime IsEnable
                .IsEnable = source.IsEnable()
                '102 LunchTime OnTime
                With .OnTime
                    ' The OnTime and OffTime objects of dest are written into, not created, so
                    ' both must be non-null on the destination.
                    .Enable = source.OnTime.Enable()
                    .GmtDirection = source.OnTime.GmtDirection()
                    .Hour = source.OnTime.Hour()
                    .Minute = source.OnTime.Minute()
                End With
                '103 LunchTime OffTime
                With .OffTime
                    .Enable = source.OffTime.Enable()
                    .GmtDirection = source.OffTime.GmtDirection()
                    .Hour = source.OffTime.Hour()
                    .Minute = source.OffTime.Minute()
                End With
            End With

            ' Returns the instance the caller passed, or the new one created above.
            Return dest

        End Function

        ''' <summary>
        ''' Convert OverTime
        ''' </summary>
        ''' <param name="source">KMV4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime</param>
        ''' <param name="dest">KMV4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime</param>
        ''' <returns>KMV4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime( _
            ByVal source As KMV4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime _
            , ByRef dest As KMV4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime) _
            As KMV4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime

            ' A Nothing dest is created and written back through ByRef; an existing one is
            ' overwritten field by field.
            If dest Is Nothing _
                Then dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime()

            ' The enable switch, the password and the password switch are copied as they are, with
            ' no change between versions.
            With dest
                '104 OverTime IsEnable
                .IsEnable = source.IsEnable()
                '105 OverTime Password
                .Password = source.Password()
                '106 OverTime IsPasswordEnable
                .IsPasswordEnable = source.IsPasswordEnable()
            End With

            Return dest

        End Function
#End Region

    End Class

End Namespace
