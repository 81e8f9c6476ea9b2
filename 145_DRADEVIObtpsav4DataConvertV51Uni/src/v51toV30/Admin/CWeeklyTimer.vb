' Copies weekly timer settings from V51 to V30. ConvertItem fills the top-level object and hands
' the per-day list to ConvertList, lunch time to ConvertLunchTime and overtime to ConvertOverTime,
' and it copies the permission flags itself. Each helper that takes a ByRef dest creates the
' target when it is Nothing and otherwise writes into the object it is given. Time values such as
' hour, minute and GMT direction are copied field by field without any conversion.
Imports System
Namespace v51toV30.Admin
	''' <summary>
	''' CWeeklyTimerクラス
	''' </summary>
	Public Class CWeeklyTimer

		''' <summary>
		''' 使い方
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            'Instance生成
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            'データの代入
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gives a fresh empty V30 collection without calling
                ' ConvertList. In both branches the list already on dest is replaced, not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The existing LunchTime is passed so it is reused if present; the returned object
                ' is then assigned back to the property.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                ' OverTime follows the same pattern as LunchTime: the object already on dest is
                ' reused, or a new one is created when it is Nothing.
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only the FaxPrint and PcPrint flags are copied, into the Permission object dest
                ' already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            'データを返す
            Return dest


        End Function


        ''' <summary>
        ''' CWeeklyTimerSettingコレクション変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim count As Integer = 0

            ' A new collection is made on each call, so the result never shares items with a
            ' collection converted earlier.
            Dim destList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' One new V30 setting is added per source entry, in source order. For example, three
            ' source entries give items 0, 1 and 2 in the same order; an empty source list gives
            ' an empty collection.
            For count = 0 To sourceList.Count - 1
                'Itemの生成
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                'Itemの代入
                With dest
                    .IsEnable = sourceList(count).IsEnable
                    .Week = sourceList(count).Week

                    ' OnTime is the object the newly created setting already holds; only its four
                    ' fields are set.
                    With .OnTime
                        .Enable = sourceList(count).OnTime.Enable
                        .GmtDirection = sourceList(count).OnTime.GmtDirection
                        .Hour = sourceList(count).OnTime.Hour
                        .Minute = sourceList(count).OnTime.Minute
                    End With
                    ' OffTime gets the same four fields from the source OffTime, independently of
                    ' OnTime.
                    With .OffTime
                        .Enable = sourceList(count).OffTime.Enable
                        .GmtDirection = sourceList(count).OffTime.GmtDirection
                        .Hour = sourceList(count).OffTime.Hour
                        .Minute = sourceList(count).OffTime.Minute
                    End With
                End With

                '変換後リストへ追加
                destList.Add(dest)

            Next

            'listを返す
            Return destList
        End Function

        ''' <summary>
        ''' CLunchTime変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            'Instance生成
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            'データ代入
            With dest
                ' Same field layout as the per-day OnTime and OffTime copies in ConvertList,
                ' applied to a single lunch period.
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

            'データを返す
            Return dest
        End Function


        ''' <summary>
        ''' COverTime変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            'Instance生成
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            'データ代入
            With dest
                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied as they are, with no transformation.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            'データを返す
            Return dest
        End Function

    End Class
End Namespace
