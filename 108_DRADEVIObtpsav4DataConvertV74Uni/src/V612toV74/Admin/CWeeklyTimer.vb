' Copies the weekly timer settings of a device's permanent admin configuration from the V612
' object model into the V74 one. ConvertItem is the entry point. It fills a destination object
' field by field, hands the day-by-day list to ConvertList, and hands the lunch and overtime
' blocks to ConvertLunchTime and ConvertOverTime. Each method that takes a ByRef destination
' creates it when it is Nothing, so the caller's variable receives the new instance, and returns
' that same object. Values are copied as they are, with no validation or range checks.
Imports DataObjectV612 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports DataObjectV74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V612toV74.Admin
''' <summary>
''' 機器設定情報-WeeklyTimerクラス
''' </summary>
''' <remarks>
''' </remarks>
Public Class CWeeklyTimer

    ''' <summary>
    '''機器設定（Permanent)-TimerSetting-WeeklyTimer項目の内容をコピーする
    ''' </summary>
    ''' <param name="source">コピー元データ設定情報</param>
    ''' <param name="dest">コピー先データ設定情報</param>
    ''' <returns>コピー済みデータ設定情報</returns>

    Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer _
                                       ) As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
        ' 空オブジェクト作成

        If dest Is Nothing Then : dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer : End If

        ' 上位クラスの必要項目を埋める
        With dest
            ' Only the members assigned below are touched, so a dest supplied by the caller keeps
            ' whatever else it already held.
            .IsEnable = source.IsEnable
            'WeeklyTimerSetingの取り込み
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' An empty source list gives a fresh empty collection rather than the one dest
                ' already held, so entries left in a reused dest are dropped.
                .WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' VB passes the LunchTime property ByRef by copying it in and writing it back after
            ' the call. If it is Nothing, ConvertLunchTime creates one, and the returned object is
            ' then assigned again.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not replaced; only its two print flags are overwritten, so any other
            ' member of dest.Permission keeps its value.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V74 collection with one new entry per source entry, in the same order, so seven
    ''' source entries give seven entries at matching indexes. An empty source gives an empty
    ''' collection. Every field is read through sourceList(Counter), so each entry must carry OnTime
    ''' and OffTime objects.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim Counter As Integer = 0
        Dim ListSetting As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For Counter = CInt(0) To sourceList.Count - 1
            Dim dataWTSetting As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            dataWTSetting.IsEnable = sourceList(Counter).IsEnable
            dataWTSetting.Week = sourceList(Counter).Week
            With dataWTSetting
                ' The new entry's OnTime and OffTime are filled in place, and Enable,
                ' GmtDirection, Hour and Minute are copied unchanged. For example, an on time of 8
                ' hours 30 minutes stays 8 and 30.
                With .OnTime
                    .Enable = sourceList(Counter).OnTime.Enable
                    .GmtDirection = sourceList(Counter).OnTime.GmtDirection
                    .Hour = sourceList(Counter).OnTime.Hour
                    .Minute = sourceList(Counter).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(Counter).OffTime.Enable
                    .GmtDirection = sourceList(Counter).OffTime.GmtDirection
                    .Hour = sourceList(Counter).OffTime.Hour
                    .Minute = sourceList(Counter).OffTime.Minute
                End With
            End With
            ListSetting.Add(dataWTSetting)
        Next
        Return ListSetting
    End Function

    ''' <summary>
    '''機器設定（Permanent)-TimerSetting-WeeklyTimer-LunchTime項目の内容をコピーする
    ''' </summary>
    ''' <param name="source">コピー元データ設定情報</param>
    ''' <param name="dest">コピー先データ設定情報</param>
    ''' <returns>コピー済みデータ設定情報</returns>

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                       ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                       ) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
      
        ' 空オブジェクト作成

        If dest Is Nothing Then : dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime : End If

        ' 上位クラスの必要項目を埋める
        With dest
            ' Like a weekly entry, the lunch block has an enabled flag plus on and off times.
            ' Their four members are copied one to one into the OnTime and OffTime objects dest
            ' already holds.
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

	''' <summary>
	'''機器設定（Permanent)-TimerSetting-WeeklyTimer-OverTime項目の内容をコピーする
	''' </summary>
	''' <param name="source">コピー元データ設定情報</param>
	''' <param name="dest">コピー先データ設定情報</param>
	''' <returns>コピー済みデータ設定情報</returns>

	Public Shared Function ConvertOverTime(ByVal source As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime, _
										   ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime _
										   ) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime

		' 空オブジェクト作成

		If dest Is Nothing Then : dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime : End If

		' 上位クラスの必要項目を埋める
		With dest
			' Only the enable flag and the password pair are carried over, and the password is
			' copied exactly as stored in the source.
			.IsEnable = source.IsEnable
			.Password = source.Password
			.IsPasswordEnable = source.IsPasswordEnable
		End With
		Return dest
	End Function

End Class
End Namespace
