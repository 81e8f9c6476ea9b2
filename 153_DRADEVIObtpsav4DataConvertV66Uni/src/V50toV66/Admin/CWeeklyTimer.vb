' Converts a weekly power timer setting from the version 50 data objects into the version 66 ones.
' ConvertItem is the entry point: it fills a caller-supplied or newly created V66 object, hands
' the per-day list to ConvertList and the lunch-time and over-time parts to ConvertLunchTime and
' ConvertOverTime, and copies the print permissions itself. Each helper that takes a ByRef dest
' reuses an existing target object when given one, creates one when it is Nothing, and returns it
' so the caller can assign the result. Values are copied field for field with no range checks or
' reformatting.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
''' <summary>
''' [クラスの説明] 
'''	WeeklyTimer設定の変換クラス
''' [備考]
'''  
''' </summary>
''' <remarks></remarks>

Namespace V50toV66.Admin
    Public Class CWeeklyTimer

#Region "メンバー関数 公開"

        ''' <summary>
        ''' [メソッドの説明] 
        '''	 CWeeklyTimer設定の変換
        ''' [備考]
        '''  1．このメソッドでは、source(Object Version 50)からtarget(Object Version 66)へ変換し、返します。
        ''' </summary>
        ''' <param name="source">CWeeklyTimer設定(Object Version 50)</param>
        ''' <param name="dest">CWeeklyTimer設定(Object Version 66)</param>
        ''' <returns>
        ''' CWeeklyTimer設定(Object Version 66)
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, a new object also replaces the caller's variable as well as
            ' being returned. A non-Nothing dest is updated in place, so any of its fields this
            ' method does not assign keep their prior values.
            If IsNothing(dest) Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable

                'Collectionがデータを持っていない場合はデフォルト値を設定する
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The target's current LunchTime and OverTime are passed as dest, so an existing
                ' sub-object is reused and overwritten. If it is Nothing, the helper creates one
                ' and the returned object is assigned back here.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so the V66 object must already hold one. Only
                ' the fax and PC print flags are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint

                End With
            End With

            Return dest
        End Function

#End Region

#Region "メンバー関数 電源OFF予定(曜日指定)リスト"

        ''' <summary>
        ''' [メソッドの説明] 
        '''	WeeklyTimer設定のリストの変換
        ''' [備考]
        '''  1．このメソッドでは、source(Object Version 50)からtarget(Object Version 66)へ変換し、返します。
        ''' </summary>
        ''' <param name="sourceList">WeeklyTimer設定リスト(Object Version 50)</param>
        ''' <returns>
        ''' WeeklyTimer設定リスト(Object Version 66)
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a new collection with one fresh V66 entry per source entry, in the same
            ' order. A source list of three entries yields entries at indices 0, 1 and 2 matching
            ' source indices 0, 1 and 2. An empty list skips the loop because its bound is -1.
            Dim i As Integer = 0
            Dim objDest As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objWeeklyTimerSetting As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To sourceList.Count - 1
                objWeeklyTimerSetting = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With objWeeklyTimerSetting
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' The on and off times are written into sub-objects the new entry must already
                    ' hold. Hour, Minute and GmtDirection are copied unchanged, so any range the
                    ' device expects must already hold in the source.
                    With .OnTime
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute

                    End With
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With
                End With
                objDest.Add(objWeeklyTimerSetting)
            Next
            Return objDest
        End Function

#End Region

#Region "メンバー関数 ランチタイム電源ON"

        ''' <summary>
        ''' [メソッドの説明] 
        '''	CLunchTime設定の変換
        ''' [備考]
        '''  1．このメソッドでは、source(Object Version 50)からtarget(Object Version 66)へ変換し、返します。
        ''' </summary>
        ''' <param name="source">ランチタイム電源ON（ObjectVersion50）</param>
        ''' <param name="dest">ランチタイム電源ON（ObjectVersion66）</param>
        ''' <returns>
        ''' ランチタイム電源ON（ObjectVersion66）
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Follows the same pattern as ConvertItem: a Nothing dest is replaced by a new object
            ' that the caller sees through ByRef. source and its OnTime and OffTime must not be
            ' Nothing.
            If IsNothing(dest) Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

#End Region

#Region "メンバー関数 夜間時間指定機能"

        ''' <summary>
        ''' [メソッドの説明] 
        '''	COverTime設定の変換
        ''' [備考]
        '''  1．このメソッドでは、source(Object Version 50)からtarget(Object Version 66)へ変換し、返します。
        ''' </summary>
        ''' <param name="source">夜間時間指定機能（ObjectVersion50）</param>
        ''' <param name="dest">夜間時間指定機能（ObjectVersion66）</param>
        ''' <returns>
        ''' 夜間時間指定機能（ObjectVersion66）
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Copies the enable flag, the password and the password-enable flag exactly as they
            ' are; the password is not transformed.
            If IsNothing(dest) Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

#End Region

    End Class
End Namespace
