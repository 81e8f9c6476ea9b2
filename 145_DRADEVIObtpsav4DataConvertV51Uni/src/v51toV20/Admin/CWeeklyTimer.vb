' Converts weekly timer settings, their collections, and lunch and overtime parameters from the
' V51 data model down to V20 by chaining three converters: V51 to V30, V30 to V23, then V23 to
' V20. Each stage takes the previous stage's output, so the order is fixed and no V51 object
' reaches the V20 converter directly. The single-item methods start each intermediate as Nothing
' and create the V20 destination on demand. The list method nests its first two stages in one
' expression. No state is kept between calls, and every method is Shared.
Namespace v51toV20.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' to V30
            Dim objV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' The result is reassigned from the return value, so whatever object the V51-to-V30
            ' stage returns for a Nothing destination is the one that feeds the next stage.
            objV30 = v4.DataConvertV51.UnityToUnity.v51toV30.Admin.CWeeklyTimer.ConvertItem(source, objV30)

            ' to V23
            Dim objV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            objV23 = v4.DataConvertV51.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(objV30, objV23)

            ' to V20
            If dest Is Nothing Then
                dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            ' The method returns the V23-to-V20 stage's result rather than dest itself.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(objV23, dest)
        End Function

        ''' <summary>
        ''' The innermost call runs first: the V51 collection becomes a V30 collection, which is
        ''' converted to V23 on the next line and to V20 below it.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' to V23
            Dim objV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV51.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v4.DataConvertV51.UnityToUnity.v51toV30.Admin.CWeeklyTimer.ConvertList(sourceList))

            ' to V20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(objV23)

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' to V30
            Dim objV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            objV30 = v4.DataConvertV51.UnityToUnity.v51toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, objV30)

            ' to V23
            Dim objV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            objV23 = v4.DataConvertV51.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(objV30, objV23)

            ' to V20
            If dest Is Nothing Then
                dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(objV23, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            ' to V30
            Dim objV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            objV30 = v4.DataConvertV51.UnityToUnity.v51toV30.Admin.CWeeklyTimer.ConvertOverTime(source, objV30)

            ' to V23
            Dim objV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            objV23 = v4.DataConvertV51.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(objV30, objV23)

            ' to V20
            If dest Is Nothing Then
                dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(objV23, dest)
        End Function

    End Class
End Namespace
