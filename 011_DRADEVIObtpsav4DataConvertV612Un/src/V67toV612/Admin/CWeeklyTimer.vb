' Copies a weekly timer admin setting from the V67 data object model into the V612 model.
' ConvertItem is the entry point: it copies the on/off flag and the two permission flags itself,
' and passes the setting list, lunch time and overtime to ConvertList, ConvertLunchTime and
' ConvertOverTime. The item converters that take a ByRef dest reuse an existing destination and
' create one only when it is Nothing. The setting list, by contrast, is always rebuilt as a new
' collection.
Option Explicit On

Namespace V67toV612.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' The object returned is the one left in dest. Because dest is ByRef, a caller who passes
        ''' Nothing in a variable also gets the new instance in that variable. source and its nested
        ''' LunchTime, OverTime, Permission and WeeklyTimerSettingList are dereferenced directly, so
        ''' they must be set.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Create Tmp
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            ' Effective
            With dest
                'ONOFF
                .IsEnable = source.IsEnable

                'CListBase
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source gives a fresh empty collection. Both branches replace the
                    ' list dest held, so its old entries are never kept.
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                '昼休み情報
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                '残業情報
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                'パーミッション
                .Permission.FaxPrint = source.Permission.FaxPrint
                ' Only these two permission flags are copied. The existing Permission object is
                ' written into rather than replaced, so its other members keep their values.
                .Permission.PcPrint = source.Permission.PcPrint

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V612 collection with one new setting per source entry, in the same index
        ''' order. For example, source entries at indexes 0 to 2 give a three-entry collection, and
        ''' zero entries give an empty one.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Create Local Variable
            Dim tmpDest As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim tmpSource As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim i As Integer = 0

            ' Effective
            For i = 0 To sourceList.Count - 1 Step 1

                ' 設定インスタンス生成
                tmpSource = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                ' set value
                With tmpSource
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    ' OnTime and OffTime are filled through the instances the new setting already
                    ' holds. Each copies the enable flag, GMT direction, hour and minute
                    ' unchanged, with no range check.
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With
                End With

                ' add to list
                tmpDest.Add(tmpSource)

            Next

            Return tmpDest

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Create Tmp
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            ' Effective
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

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Create Tmp
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            ' Effective
            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as is, together with its enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

    End Class

End Namespace
