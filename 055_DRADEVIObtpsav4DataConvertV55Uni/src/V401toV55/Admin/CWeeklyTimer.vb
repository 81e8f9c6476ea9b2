' Converts the weekly timer admin settings of the V401 data model into V55 objects, copying each
' field without changing its value. ConvertItem fills the top-level timer and hands the per-day
' list to ConvertList and the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime.
' ConvertItem and those two helpers take the destination ByRef and create it when it is Nothing. A
' caller can therefore pass an existing V55 object to fill, or pass Nothing and use the returned
' instance.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V401toV55.Common
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V401toV55.Admin
    Public Class CWeeklyTimer

#Region " Public Method "

        ''' <summary>
        ''' The source and each sub-object read below (list, LunchTime, OverTime, Permission) must
        ''' be non-Nothing, because none of them is checked before it is dereferenced.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V401.Device.AdminSetting.Permanent.CWeeklyTimer _
          , ByRef dest As V55.Device.AdminSetting.Permanent.CWeeklyTimer _
          ) As V55.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                ' 外から呼び出された際に初期化されていないと怒られるため
                dest = New V55.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable()

                ' Both branches give a new empty collection for an empty source, because
                ' ConvertList on zero items returns its freshly created collection; either way
                ' dest never keeps its previous list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current .LunchTime is passed ByRef and the result is assigned back, so an
                ' existing V55 lunch-time object is updated in place, and a missing one is
                ' created.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Only FaxPrint and PcPrint are carried across; any other members of the V55
                ' Permission keep the values dest already had.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V55 collection with one new setting per source entry, in the same index
        ''' order; for example, seven source entries give seven V55 entries at indexes 0 to 6.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                           ) As V55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim idx As Integer = 0
            Dim dest As New V55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim WeeklyTimerSetting As V55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For idx = 0 To sourceList.Count - 1
                WeeklyTimerSetting = New V55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With WeeklyTimerSetting

                    .IsEnable = sourceList(idx).IsEnable()
                    .Week = sourceList(idx).Week

                    ' Hour, Minute and GmtDirection are copied as they are; no range check or
                    ' time-zone adjustment happens here.
                    With .OnTime
                        .Enable = sourceList(idx).OnTime.Enable
                        .GmtDirection = sourceList(idx).OnTime.GmtDirection
                        .Hour = sourceList(idx).OnTime.Hour
                        .Minute = sourceList(idx).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(idx).OffTime.Enable
                        .GmtDirection = sourceList(idx).OffTime.GmtDirection
                        .Hour = sourceList(idx).OffTime.Hour
                        .Minute = sourceList(idx).OffTime.Minute
                    End With

                End With

                dest.Add(WeeklyTimerSetting)
            Next

            Return dest


        End Function

        Public Shared Function ConvertLunchTime(ByVal source As V401.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                               , ByRef dest As V55.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                               ) As V55.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                ' 外から呼び出された際に初期化されていないと怒られるため
                dest = New V55.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable()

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
        ''' The overtime password and its enable flag are copied unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As V401.Device.AdminSetting.Permanent.Parameter.COverTime _
                               , ByRef dest As V55.Device.AdminSetting.Permanent.Parameter.COverTime _
                               ) As V55.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                ' 外から呼び出された際に初期化されていないと怒られるため
                dest = New V55.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable()

                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest
        End Function

#End Region

    End Class

End Namespace
