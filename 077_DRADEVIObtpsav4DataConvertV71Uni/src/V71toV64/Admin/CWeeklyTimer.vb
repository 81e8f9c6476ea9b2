' Converts a V71 weekly timer to V64. ConvertItem first copies the enable flag and then replaces
' the whole setting list with one built by ConvertList. It then passes the destination's current
' LunchTime and OverTime objects to their converters, which fill them in place or create them when
' Nothing. Last, it copies the two print permission flags. Each ConvertItem-style helper takes
' dest ByRef and also returns it, so callers can use either.
Namespace V71toV64.Admin
''' <summary>
''' Copies a V71 weekly timer into its V64 counterpart field by field. Each nested object on the
''' destination must already exist, since only its fields are assigned here.
''' </summary>
Public Class CWeeklyTimer

    ''' <summary>
    ''' クラスの変換を行う
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer

        'destが空なら新たにインスタンスを生成する
        If dest Is Nothing Then
            dest = New v4.DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        'Nothing 検索用
        With dest
            .IsEnable = source.IsEnable

            'リストの総入れ替え
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The returned object is assigned back so that a LunchTime or OverTime created inside
            ' the helper ends up on dest when it was Nothing.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not created here. Only FaxPrint and PcPrint are copied into the object
            ' dest already holds.
            With .Permission

                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint

            End With

        End With


        Return dest
    End Function

    ''' <summary>
    ''' WeeklyTimerSettingの変換を行う
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim iCnt As Integer = 0
        Dim WeeklyTimerSettingList As New v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

        ' Builds one V64 setting per source entry, keeping the source order. A Count of 0 runs no
        ' passes and returns an empty collection.
        For iCnt = 0 To sourceList.Count - 1
            Dim WeeklyTimerObject As New v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            With WeeklyTimerObject
                .IsEnable = sourceList(iCnt).IsEnable
                .Week = sourceList(iCnt).Week

                'CommonTimeAccessValueの変換
                With .OnTime
                    .Enable = sourceList(iCnt).OnTime.Enable
                    .GmtDirection = sourceList(iCnt).OnTime.GmtDirection
                    .Hour = sourceList(iCnt).OnTime.Hour
                    .Minute = sourceList(iCnt).OnTime.Minute
                End With

                'CommonTimeAccessValueの変換
                With .OffTime
                    .Enable = sourceList(iCnt).OffTime.Enable
                    .GmtDirection = sourceList(iCnt).OffTime.GmtDirection
                    .Hour = sourceList(iCnt).OffTime.Hour
                    .Minute = sourceList(iCnt).OffTime.Minute
                End With

            End With
            WeeklyTimerSettingList.Add(WeeklyTimerObject)
        Next

        Return WeeklyTimerSettingList
    End Function

    ''' <summary>
    ''' Fills the existing destination lunch time, or a new one when dest is Nothing, with the
    ''' source's enable flag and both on/off time values, field by field.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime

        'destが空なら新たにインスタンスを生成する
        If dest Is Nothing Then
            dest = New v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        End If

        'Nothing 検索用
        With dest
            .IsEnable = source.IsEnable

            'CommonTimeAccessValueの変換
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With

            'CommonTimeAccessValueの変換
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
    ''' Copies the overtime enable flag, the password and the password-enable flag as they are,
    ''' creating dest first when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime

        'destが空なら新たにインスタンスを生成する
        If dest Is Nothing Then
            dest = New v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If

        'Nothing 検索用
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
