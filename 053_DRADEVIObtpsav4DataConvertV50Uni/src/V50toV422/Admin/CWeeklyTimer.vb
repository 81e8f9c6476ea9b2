' Copies weekly timer settings from a DataObjectV50 admin object into its DataObjectV422
' counterpart. ConvertItem drives the work. It sets the enable and permission flags itself, hands
' the day list to ConvertList, and hands the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime. The item, lunch and overtime converters reuse a destination the caller passes
' in and create one only when it is Nothing. ConvertList always builds a fresh collection. No
' converter checks source members for Nothing, so the source and its nested objects must exist.
Imports DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataObjectV422 = DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V50toV422.Admin

    ''' <summary>
    ''' コンバート
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' 1.3(DataObjectV50)の情報を1.22(DataObjectV422)に変換する
        ''' </summary>
        ''' <param name="source">1.3のデータ</param>
        ''' <param name="dest">1.22のデータ格納先</param>
        ''' <returns>1.22のデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so a new object made here is seen by the caller's variable as well as
            ' returned; an existing dest keeps any field this method does not set.
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                'Weekly Timer
                .IsEnable = source.IsEnable
                'リスト数が0個だったら、リストを新規に作成して、listがNULLにならないようにする.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source still gets an empty, non-Nothing collection; ConvertList
                    ' would return the same, since its loop runs from 0 to -1 and adds nothing.
                    .WeeklyTimerSettingList = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    ' The destination's list is replaced by a new one, not merged, so any items it
                    ' held before are dropped.
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime and OverTime are passed in so they are
                ' updated in place; when one is Nothing the helper creates it and this assignment
                ' stores it back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written through, never created here, so dest must already hold
                ' one.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' コンバート
        ''' </summary>
        ''' <param name="sourceList">1.3までの情報</param>
        ''' <returns>1.22情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                            As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            'データ元ｂ
            Dim wcount As Integer = 0
            'データ
            Dim data As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' The result holds one new item per source item in source order: three source days
            ' give items 0, 1 and 2.
            Dim resultList As New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            '7個の要素を格納する
            For wcount = 0 To sourceList.Count - 1 Step 1
                ' A new setting on each pass keeps every added item a distinct object.
                data = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With data
                    .IsEnable = sourceList.Item(wcount).IsEnable
                    .Week = sourceList.Item(wcount).Week
                    ' OnTime and OffTime are written through the new setting's own nested objects,
                    ' so its constructor must create them.
                    With .OnTime
                        .Enable = sourceList.Item(wcount).OnTime.Enable
                        .GmtDirection = sourceList.Item(wcount).OnTime.GmtDirection
                        .Hour = sourceList.Item(wcount).OnTime.Hour
                        .Minute = sourceList.Item(wcount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(wcount).OffTime.Enable
                        .GmtDirection = sourceList.Item(wcount).OffTime.GmtDirection
                        .Hour = sourceList.Item(wcount).OffTime.Hour
                        .Minute = sourceList.Item(wcount).OffTime.Minute
                    End With
                End With
                resultList.Add(data)
            Next

            Return resultList
        End Function
        ''' <summary>
        ''' コンバート
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same reuse rule as ConvertItem: a Nothing dest is replaced by a new object,
            ' otherwise dest is overwritten field by field.
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Time values are copied member by member into dest's own OnTime and OffTime, so
                ' dest shares no time object with source.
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
        ''' コンバート
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                               As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Password and IsPasswordEnable are copied independently, so the password is
                ' carried over even when its flag is False.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class

End Namespace
