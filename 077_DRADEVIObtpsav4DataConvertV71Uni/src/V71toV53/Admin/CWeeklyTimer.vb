' Carries the V71 weekly timer over to V53. ConvertItem copies the enable switch and the
' permissions itself and builds the per-day list with ConvertList. It hands the lunch time and
' overtime settings to ConvertLunchTime and ConvertOverTime. ConvertItem, ConvertLunchTime and
' ConvertOverTime each accept a dest of Nothing, create an object in that case, and return the
' object they filled.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent

Namespace V71toV53.Admin
    ''' <summary>
    ''' Copies the weekly power timer from the V71 model into the V53 model field by field. Hours,
    ''' minutes and GMT directions are carried over unchanged, with no range checks or conversion.
    ''' </summary>
    Public Class CWeeklyTimer

#Region " Constructor - Destructor "

#End Region

#Region " Public Methods "

        '-------------------------------------------------------------------------------
        ' 機能：Convert WeeklyTimer object from V71-> V53  
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer _
                                        , ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer _
                                        ) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

            ' A caller may pass Nothing to get a new timer; the new or given object is written
            ' back through dest and also returned.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches replace whatever list dest had, so its earlier entries are
                ' dropped; an empty source gives an empty list rather than keeping the old one.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' dest's current LunchTime is passed in to be filled, and a new one is made if it
                ' is Nothing; the result is assigned back either way. OverTime on the next line
                ' follows the same pattern.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written into the object dest already holds rather than being
                ' replaced.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function

        '-------------------------------------------------------------------------------
        ' 機能：Convert WeeklyTimerSetting collection object  
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection

            Dim index As Integer = 0
            ' Each source entry becomes a new V53 setting appended in the same order, so the
            ' result has as many entries as the source and entry n corresponds to source entry n.
            Dim destList As CWeeklyTimerSettingCollection = New CWeeklyTimerSettingCollection()
            Dim destItem As CWeeklyTimerSetting = Nothing

            For index = 0 To sourceList.Count - 1
                destItem = New CWeeklyTimerSetting()
                With destItem
                    .IsEnable = sourceList(index).IsEnable
                    .Week = sourceList(index).Week

                    ' The on and off times are written field by field into the new setting's own
                    ' sub-objects, with the same four fields on each side.
                    With .OnTime
                        .Enable = sourceList(index).OnTime.Enable
                        .GmtDirection = sourceList(index).OnTime.GmtDirection
                        .Hour = sourceList(index).OnTime.Hour
                        .Minute = sourceList(index).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(index).OffTime.Enable
                        .GmtDirection = sourceList(index).OffTime.GmtDirection
                        .Hour = sourceList(index).OffTime.Hour
                        .Minute = sourceList(index).OffTime.Minute
                    End With
                End With

                destList.Add(destItem)
            Next
            Return destList

        End Function

        '-------------------------------------------------------------------------------
        ' 機能：Convert LunchTime object from V71-> V53 
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                        , ByRef dest As CLunchTime _
                                        ) As CLunchTime

            ' This lets ConvertItem pass a dest whose LunchTime is still Nothing.
            If dest Is Nothing Then
                dest = New CLunchTime()
            End If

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


        '-------------------------------------------------------------------------------
        ' 機能：Convert OverTime object from V71-> V53  
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime _
                                        , ByRef dest As COverTime _
                                        ) As COverTime

            If dest Is Nothing Then
                dest = New COverTime()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as it is, together with its enable flag, and the two are
                ' not checked against each other.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest

        End Function


#End Region

    End Class

End Namespace
