' Converts weekly-timer settings, their setting collections, and the lunch-time and overtime
' parameters from V34 to V23 in two stages: V34 to V30, then V30 to V23. For the single-object
' methods, a missing dest is created here before the V23 stage runs. That stage therefore always
' gets an existing object to fill, and the caller's ByRef variable ends up holding it. The
' collection method takes no dest and returns only the converted collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataConvertV345

Namespace V34toV23.Admin
    ''' <summary>
    ''' 週間タイマー設定用１世代変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' v2 DataObject.Device.AdminSetting.Permanent.CWeeklyTimerクラスオブジェクトに変換する
        ''' </summary>
        ''' <param name="source">DataObject.Device.AdminSetting.Permanent. CWeeklyTimerオブジェクト</param>
        ''' <param name="dest">v2.CWeeklyTimerクラスオブジェクト</param>
        ''' <returns>Each Destinationオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Empty V30 holder for the first stage. The chain then uses the returned v30result.
            Dim v30obj As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' The V30 stage runs before dest is checked, so if it throws, the caller's dest is
            ' left exactly as it was passed in.
            Dim v30result As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = UnityToUnity.V34toV30.Admin.CWeeklyTimer.ConvertItem(source, v30obj)
            ' Makes sure the V30-to-V23 stage never gets Nothing as dest. Because dest is ByRef, a
            ' caller that passed Nothing also gets the new object back in its own variable.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            ' 2世代前データオブジェクトに変換する
            Return V30toV23.Admin.CWeeklyTimer.ConvertItem(v30result, dest)

        End Function

        ''' <summary>
        ''' v2 DataObject. Device.AdminSetting.Permanent.CWeeklyTimerのコレクションに変換する
        ''' </summary>
        ''' <param name="sourceList">v3.CWeeklyTimerオブジェクトのコレクション</param>
        ''' <returns>v2.CWeeklyTimerSettingオブジェクトのコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
                ByVal sourceList As DataObjectV34.Device.AdminSetting.Permanent.Parameter. _
                CWeeklyTimerSettingCollection) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter. _
                CWeeklyTimerSettingCollection

            ' There is no dest here, so the converted setting collection comes only from the
            ' return value of the V30-to-V23 stage.
            Return UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList( _
                                UnityToUnity.V34toV30.Admin.CWeeklyTimer.ConvertList(sourceList))

        End Function

        ''' <summary>
        ''' v2 DataObject.Device.AdminSetting.Permanent.LunchTime.CLunchTimeクラスオブジェクトに変換する
        ''' </summary>
        ''' <param name="source">v3.CLunchTimeオブジェクト</param>
        ''' <param name="dest">v2.DataObject. Device.AdminSetting.Permanent.LunchTime.CLunchTimeクラスオブジェクト</param>
        ''' <returns>v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTimeクラスオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim v30obj As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            ' The lunch-time object is converted to V30 first. Allocating dest afterwards means a
            ' failure in this stage leaves the caller's variable untouched.
            Dim v30result As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = UnityToUnity.V34toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, v30obj)
            ' Same guard as the weekly timer: the V23 stage always receives an existing lunch-time
            ' object, and a caller passing Nothing gets that object back through ByRef.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            Return UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
                                    v30result, dest)

        End Function

        ''' <summary>
        ''' v2 DataObject.Device.AdminSetting.Permanent.Parameter.COverTimeオブジェクトに変換する
        ''' </summary>
        ''' <param name="source">v3.COverTimeオブジェクト</param>
        ''' <param name="dest">v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTimeオブジェクト</param>
        ''' <returns>v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTimeオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim v30obj As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            ' The overtime parameter follows the lunch-time order: V34 to V30 conversion first,
            ' then the dest check.
            Dim v30result As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = UnityToUnity.V34toV30.Admin.CWeeklyTimer.ConvertOverTime(source, v30obj)
            ' Creating dest when it is Nothing gives the V23 stage an object to fill and hands
            ' that object back to the caller.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            Return UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v30result, dest)

        End Function

    End Class
End Namespace
