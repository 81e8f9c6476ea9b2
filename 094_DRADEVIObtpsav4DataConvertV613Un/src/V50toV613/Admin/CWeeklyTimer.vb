' Copies a weekly timer admin setting from the V50 object model into the V613 one. ConvertItem
' fills the destination, or creates it when it is Nothing. It hands the per-day schedule list to
' ConvertList and the lunch and overtime sub-objects to ConvertLunchTime and ConvertOverTime, then
' copies the fax and PC print permission flags itself. Each Convert method takes dest ByRef and
' also returns it, so a caller may pass Nothing and get the new object back both ways. No method
' checks source or its nested members for Nothing, so all of them must be set before calling.
Namespace V50toV613.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            '----------------------------------------------------------------------------------
            ' パラメータチェック
            '----------------------------------------------------------------------------------

            '----------------------------------------------------------------------------------
            ' 初期化
            '----------------------------------------------------------------------------------

            If dest Is Nothing Then
                ' A new V613 object is made only when none is passed in; because dest is ByRef the
                ' caller's variable receives it too. An existing object is updated in place, so
                ' any fields not copied below keep their earlier values.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                '   タグ設定
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                .IsEnable = source.IsEnable

                ' Either branch replaces the destination's previous list instead of merging into
                ' it; an empty source gives a new empty collection without calling ConvertList.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    ' ConvertList always builds a fresh collection, so the result shares no
                    ' collection object with whatever dest held before.
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime is passed as the ByRef dest, so an existing lunch object
                ' is reused and filled, and a missing one is created; the returned object is then
                ' stored back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                ' Same reuse-or-create pattern as LunchTime, applied to the overtime settings.
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written through, not created here, so dest.Permission must already
                ' exist on the V613 object.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint

            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The loop index declared here is also used by the For statement below.
            Dim i As Integer = 0
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                       = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Runs Count times, from 0 to Count-1; an empty source runs zero times and returns an
            ' empty collection. Items are added in source order, so index i in the result matches
            ' index i in the source.
            For i = 0 To sourceList.Count - 1
                ' A new V613 setting is made for each source entry, so entries never share an
                ' object.
                Dim destItem As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                destItem.IsEnable = sourceList(i).IsEnable
                destItem.Week = sourceList(i).Week
                With destItem
                    ' The four time fields are copied one by one into the setting's existing
                    ' OnTime value through the local one; this method does not create OnTime, so
                    ' the setting must already provide it.
                    Dim one As DataObjectV613.Device.Common.CCommonTimeAccessValue = .OnTime
                    one.Enable = sourceList(i).OnTime.Enable
                    one.GmtDirection = sourceList(i).OnTime.GmtDirection
                    one.Hour = sourceList(i).OnTime.Hour
                    one.Minute = sourceList(i).OnTime.Minute
                    ' Same field-by-field copy for the off time; the source entry's OnTime and
                    ' OffTime must both be non-null.
                    Dim two As DataObjectV613.Device.Common.CCommonTimeAccessValue = .OffTime
                    two.Enable = sourceList(i).OffTime.Enable
                    two.GmtDirection = sourceList(i).OffTime.GmtDirection
                    two.Hour = sourceList(i).OffTime.Hour
                    two.Minute = sourceList(i).OffTime.Minute
                End With

                ' Appended in the order read, so the week order of the source list is kept.
                dest.Add(destItem)

            Next

            Return dest

        End Function

        ''' <summary>
        ''' Copies the enable flag and the on/off time values of a lunch break, creating dest when
        ''' it is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime

            '----------------------------------------------------------------------------------
            ' パラメータチェック
            '----------------------------------------------------------------------------------

            '----------------------------------------------------------------------------------
            ' 初期化
            '----------------------------------------------------------------------------------

            If dest Is Nothing Then
                ' Created only when the caller passed Nothing; otherwise the caller's object is
                ' filled in place and returned.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest

                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                '   タグ設定
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                .IsEnable = source.IsEnable
                ' OnTime and OffTime are not created here; they must already exist on dest, and
                ' the four time fields are written into them.
                Dim one As DataObjectV613.Device.Common.CCommonTimeAccessValue = .OnTime
                one.Enable = source.OnTime.Enable
                one.GmtDirection = source.OnTime.GmtDirection
                one.Hour = source.OnTime.Hour
                one.Minute = source.OnTime.Minute
                Dim two As DataObjectV613.Device.Common.CCommonTimeAccessValue = .OffTime
                two.Enable = source.OffTime.Enable
                two.GmtDirection = source.OffTime.GmtDirection
                two.Hour = source.OffTime.Hour
                two.Minute = source.OffTime.Minute

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the overtime enable flag and its password settings, creating dest when it is
        ''' Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               ) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime

            '----------------------------------------------------------------------------------
            ' パラメータチェック
            '----------------------------------------------------------------------------------

            '----------------------------------------------------------------------------------
            ' 初期化
            '----------------------------------------------------------------------------------

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest

                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                '   タグ設定
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                .IsEnable = source.IsEnable
                ' The password value is copied as given, with no change or check.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class
End Namespace
