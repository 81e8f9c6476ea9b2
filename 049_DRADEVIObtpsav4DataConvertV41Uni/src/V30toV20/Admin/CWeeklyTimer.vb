' Converts weekly timer settings, along with their lunch-time and overtime parts, from V30 to V20
' by way of the V23 model. Each method calls the V30toV23 CWeeklyTimer converter with no
' destination, then hands the V23 result to the V23toV20 converter. Before the second hop, the
' three single-object methods make sure the V20 destination exists, creating one when the caller
' passed Nothing. Because dest is ByRef, the caller's own variable then refers to that new object.
' ConvertList has no destination and takes its result purely from the second hop.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent

Namespace V30toV20.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' CWeeklyTimer変換
        ''' </summary>
        ''' <param name="source">変換前のCWeeklyTimer</param>
        ''' <param name="dest">変換後のCWeeklyTimer</param>
        ''' <returns>変換後のCWeeklyTimer</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim result As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim tmp As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = v4.DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' This check runs after the first hop, so if the first hop throws, no destination is
            ' created. For example, a caller passing a variable set to Nothing gets that variable
            ' pointed at the new CWeeklyTimer, which is then handed to the V23toV20 ConvertItem.
            If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The returned value is the second hop's result and is not compared with dest here.
            result = v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(tmp, dest)
            Return result
        End Function

        ''' <summary>
        ''' CWeeklyTimerSettingCollectionの変換
        ''' </summary>
        ''' <param name="sourceList">変換元のCWeeklyTimerSettingCollection</param>
        ''' <returns>変換したCWeeklyTimerSettingCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim result As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Unlike the single-object methods, nothing is created ahead of time here; the V20
            ' collection is only what the V23toV20 ConvertList returns.
            Dim tmp As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
            result = v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(tmp)
            Return result
        End Function


        ''' <summary>
        ''' CWeeklyTimerSetting -> LunchTime
        ''' </summary>
        ''' <param name="source">変換前のLunchTime</param>
        ''' <param name="dest">変換後のLunchTime</param>
        ''' <returns>変換後のLunchTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                         ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim result As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim tmp As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = v4.DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' As in ConvertItem, this method never gives the V23toV20 ConvertLunchTime a Nothing
            ' destination. The caller's variable keeps any object created here.
            If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            result = v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(tmp, dest)
            Return result
        End Function

        ''' <summary>
        ''' CWeeklyTimerSetting -> OverTime
        ''' </summary>
        ''' <param name="source">変換前のOverTime</param>
        ''' <param name="dest">変換後のOverTime</param>
        ''' <returns>変換後のOverTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                        ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim result As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim tmp As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime _
                = v4.DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' Overtime follows the lunch-time pattern exactly, including creating the V20
            ' COverTime only after the V23 intermediate has been built.
            If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            result = v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(tmp, dest)
            Return result
        End Function

    End Class
End Namespace
