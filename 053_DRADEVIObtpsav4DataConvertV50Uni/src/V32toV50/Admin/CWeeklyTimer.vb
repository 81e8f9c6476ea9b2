' Converts V32 weekly timer settings into the V50 weekly timer object. ConvertItem copies the
' enable flag and permissions. It hands the per-day settings to ConvertList and the lunch-time and
' over-time parts to ConvertLunchTime and ConvertOverTime. ConvertList always builds a new
' collection. The other converters fill the dest object they are given, or a new one when it is
' Nothing, and return it so ConvertItem can assign the result back.
Imports System
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter
Namespace V32toV50.Admin

    ''' <summary>
    ''' пёе╓
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' рае│е╟едеузеєе╔еще║
        ''' </summary>
        ''' <param name="source">╤╙╟▀╩ц¤р╟</param>
        ''' <param name="dest">рае│е╟едеузеєе╔р╟</param>
        ''' <returns>рае│е╟едеузеєе╔р╟</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Reuses dest when supplied and otherwise creates one; because dest is ByRef, the
            ' caller's variable then sees the new object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                '═т╕В╧╩ще╘еу
                .IsEnable = source.IsEnable

                'е╧еуеще╙ещевеще╣Ёк
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    ' An empty source list gives a new empty collection, and a non-empty one gives
                    ' the collection built by ConvertList. In both cases any list dest already
                    ' held is replaced, not merged.
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                '╘╒╬е╕Ў╩ё╣╩
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                ' Е╩┬ўшмаб╣╩
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                '╜╓╗╠рабr
                With .Permission

                    ' Permission is written in place, so it must already exist on dest; FaxPrint
                    ' and PcPrint are copied as given.
                    .FaxPrint = source.Permission.FaxPrint

                    .PcPrint = source.Permission.PcPrint

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Саеєевеєесебедеузеєеєесеєевеєебведеєевеєесоеии°╝╩раблраблесеєевеєесебведеєевеєесерйеревеєесеєе░
        ''' </summary>
        ''' <param name="source">╤╙╟▀╩ц¤р╟</param>
        ''' <returns>рае│е╟едеузеєе╔р╟</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Each call starts from a new collection, so the output has exactly source.Count
            ' entries in source order, and zero entries give an empty collection.
            Dim work As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim idx As Integer = 0

            For idx = 0 To source.Count - 1

                ' A new V50 setting is made for each source item. The day's on and off times each
                ' carry Enable, GmtDirection, Hour and Minute, copied without range checks.
                Dim list As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With list

                    '╦╔┴ў╜а╩ае╞Ё▓╗
                    .IsEnable = source.Item(idx).IsEnable

                    'е╧еуехк
                    .Week = source.Item(idx).Week

                    'Ў╝Ў┬аycah
                    With .OnTime

                        .Enable = source.Item(idx).OnTime.Enable

                        .GmtDirection = source.Item(idx).OnTime.GmtDirection

                        .Hour = source.Item(idx).OnTime.Hour

                        .Minute = source.Item(idx).OnTime.Minute

                    End With

                    '┬т│и
                    With .OffTime

                        .Enable = source.Item(idx).OffTime.Enable

                        .GmtDirection = source.Item(idx).OffTime.GmtDirection

                        .Hour = source.Item(idx).OffTime.Hour

                        .Minute = source.Item(idx).OffTime.Minute

                    End With

                End With

                work.Add(list)

            Next

            Return work

        End Function

        ''' <summary>
        ''' рае│е╟едеузеєе╔еще║
        ''' </summary>
        ''' <param name="source">╤╙╟▀╩ц¤р╟</param>
        ''' <param name="dest">рае│е╟едеузеєе╔р╟</param>
        ''' <returns>рае│е╟едеузеєе╔р╟</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' ConvertItem passes dest's current LunchTime, so an existing object is updated and
            ' returned, and a missing one is created here.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest

                .IsEnable = source.IsEnable

                ' The OnTime and OffTime sub-objects are written in place and must already exist
                ' on the lunch-time object.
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
        ''' рае│е╟едеузеєе╔еще║
        ''' </summary>
        ''' <param name="source">╤╙╟▀╩ц¤р╟</param>
        ''' <param name="dest">рае│е╟едеузеєе╔р╟</param>
        ''' <returns>рае│е╟едеузеєе╔р╟</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Same reuse-or-create rule as ConvertLunchTime, applied to dest's current OverTime.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest

                .IsEnable = source.IsEnable

                ' The over-time password and its enable flag are copied as given, with no
                ' transformation.
                .Password = source.Password

                .IsPasswordEnable = source.IsPasswordEnable


            End With

            Return dest

        End Function

    End Class

End Namespace
