Imports System.Collections.Generic

Namespace V40toV34.Admin
''' <summary>
''' Copies V40 weekly timer settings member by member into the V34 shape. None of these methods
''' check the source for Nothing, so a missing source or sub-object throws.
''' </summary>
Public Class CWeeklyTimer

#Region "Functions"

    'To Convert the CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer

        ' dest is ByRef, so a caller that passes Nothing gets the new object in its own variable
        ' as well as in the return value.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        ' Permission is written in place rather than replaced, so it must already exist on dest.
        ' Members not copied here keep the values an existing dest already had.
        With dest

            'To Convert the IsEnable 
            .IsEnable = source.IsEnable

            'To restore the CWeeklyTimerSetting List
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' Both branches install a new collection. Entries already on an existing dest are
                ' therefore discarded, never merged, and an empty source gives an empty list.
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            'To Convert the LunchTime
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            'To Convert the OverTime
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

            'To Convert the Permission
            With .Permission

                'To Convert the FaxPrint 
                .FaxPrint = source.Permission.FaxPrint

                'To Convert the PcPrint 
                .PcPrint = source.Permission.PcPrint

            End With

        End With

        Return dest

    End Function

    'To Convert the CWeeklyTimerSettingColletion List
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                          As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Builds a new collection in source order, one V34 item for each V40 item; sourceList must
        ' not be Nothing.
        Dim i As Integer = 0
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For i = 0 To sourceList.Count - 1
            ' OnTime and OffTime are filled in place on the new item, so they must exist once it
            ' is constructed. Only Enable, GmtDirection, Hour and Minute are carried over.
            destItem = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With destItem

                'To Convert the IsEnable 
                .IsEnable = sourceList(i).IsEnable

                'To Convert the Week 
                .Week = sourceList(i).Week

                'To Convert the CCommonTimeAccessValue List
                With .OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With

                'To Convert the CCommonTimeAccessValue List
                With .OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With

            End With

            destList.Add(destItem)
        Next
        Return destList
    End Function

    'To Convert the LunchTime
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Uses the same reuse rule as ConvertItem: an existing dest is updated, and a new one is
        ' made only when dest is Nothing.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With dest

            .IsEnable = source.IsEnable
            'To Convert the OnTime and OffTime
            'To Convert the CCommonTimeAccessValue List
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With

            'To Convert the CCommonTimeAccessValue List
            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With
        End With

        Return dest
    End Function

    'To Convert the OverTime 
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Only IsEnable, Password and IsPasswordEnable are set, and Password is copied as stored.
        ' An existing dest keeps any other members.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            'To Convert the IsEnable 
            .IsEnable = source.IsEnable
            'To Convert the Password 
            .Password = source.Password
            'To Convert the IsPasswordEnable 
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function


#End Region


End Class
End Namespace
