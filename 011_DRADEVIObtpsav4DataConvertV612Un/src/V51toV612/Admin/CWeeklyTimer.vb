' Copies a V51 weekly timer admin setting into the V612 object of the same shape, field by field,
' without changing any value. ConvertItem is the entry point. It fills or creates the V612 timer,
' passes the day list to ConvertList, and passes the lunch and overtime blocks to ConvertLunchTime
' and ConvertOverTime. For those two blocks it hands over the destination's own sub-objects, so
' they are filled in place when they exist. Nested objects such as Permission, OnTime and OffTime
' are written into but never created here. Sources are read without null checks, so a Nothing
' source or source sub-object raises a NullReferenceException.
#Region " Imports "
Imports V51Param = DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter
Imports V612Param = DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Imports V51Common = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports V612Common = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent
#End Region

Namespace V51toV612.Admin
    Public Class CWeeklyTimer
#Region "Constructors"
        ''' <summary>
        ''' Holds no state. All conversion goes through the Shared functions, so no instance is
        ''' needed to use them.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region " Method "
        ''' <summary>
        ''' CWeeklyTimerに対する変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先(Nothing可)</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V51.CWeeklyTimer, ByRef dest As V612.CWeeklyTimer) As V612.CWeeklyTimer
            ' When the caller passes Nothing, a new V612 timer is created. Because dest is ByRef,
            ' the caller's variable then points to the same object that is returned.
            If dest Is Nothing Then
                dest = New V612.CWeeklyTimer()
            End If

            '宣言
            With dest
                .IsEnable = source.IsEnable

                ' An empty source list gets a new empty collection without calling ConvertList.
                ' Either way the destination's previous list is replaced rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V612Param.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                '昼休み時間設定
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                '残業モード時間設定
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                '各機能が有効/無効かを宣言
                With .Permission
                    ' Only FaxPrint and PcPrint are copied. Any other Permission members keep
                    ' whatever value the V612 object already held.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' IList(Of V51.Parameter.CWeeklyTimerSetting)に対する変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As V51Param.CWeeklyTimerSettingCollection) As V612Param.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim rtn As New V612Param.CWeeklyTimerSettingCollection
            Dim item As V612Param.CWeeklyTimerSetting
            ' Produces one new V612 setting per source entry, in the same order. For example,
            ' three source days yield a three-item collection, with index 0 built from
            ' sourceList(0).
            For i = 0 To sourceList.Count - 1
                item = New V612Param.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' OnTime and OffTime are filled in place on the new setting. The code relies
                    ' on the V612 setting's constructor providing them.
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
                rtn.Add(item)
            Next
            Return rtn
        End Function

        ''' <summary>
        ''' CLunchTimeに対する変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先(Nothing可)</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As V51Param.CLunchTime, ByRef dest As V612Param.CLunchTime) As V612Param.CLunchTime
            ' A Nothing dest gets a new lunch time object. Otherwise the caller's object is
            ' overwritten, including its OnTime and OffTime sub-objects.
            If dest Is Nothing Then
                dest = New V612Param.CLunchTime()
            End If

            '宣言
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

        ''' <summary>
        ''' COverTimeに対する変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先(Nothing可)</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As V51Param.COverTime, ByRef dest As V612Param.COverTime) As V612Param.COverTime
            ' The password is carried over as-is together with its enable flag. Nothing here
            ' encodes or checks it, and IsEnable is copied independently of both.
            If dest Is Nothing Then
                dest = New V612Param.COverTime()
            End If

            '宣言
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
