' Converts V50 administrator settings for IP filtering and the weekly timer down to the V20 data
' model by chaining existing converters: V50 to V30, V30 to V23, then V23 to V20. Each
' intermediate step is given Nothing as its dest, and only the last step receives the caller's
' dest. CIPFiltering passes dest on as given. The CWeeklyTimer item methods instead create dest
' first when it is Nothing, so the caller's ByRef variable then holds the object handed to the
' last step. The list methods follow the same three-step chain without any dest.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V50toV20.Admin
    ''' <summary>
    ''' Allow IP編集クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' 新データマネージャのクラス定義をもとに新VERのインスタンスを作成します。
        ''' </summary>
        ''' <param name="source">Ver.5のデータインスタンス</param>
        ''' <returns>Ver.2の新データマネージャのデータインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            ' Holds the V30 intermediate result.
            Dim strArray As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            ' Passing Nothing as dest makes the V50-to-V30 step build a new V30 object.
            strArray = V50toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)

            ' The inner call turns the V30 object into V23, and the outer call converts that into
            ' V20. The caller's dest is passed on as given, even when it is Nothing.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(V30toV23.Admin.CIPFiltering.ConvertItem(strArray, Nothing), dest)

        End Function

        ''' <summary>
        ''' 新データマネージャのクラス定義をもとに新VERのインスタンスを作成します。
        ''' </summary>
        ''' <param name="sourceList">Ver.5のデータインスタンス</param>
        ''' <returns>Ver.2の新データマネージャのデータインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim strArray As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The list path has no dest at any stage, so each step returns a new list.
            strArray = V50toV30.Admin.CIPFiltering.ConvertList(sourceList)

            ' The V30 list becomes V23 in the inner call, then V20 in the outer call.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(V30toV23.Admin.CIPFiltering.ConvertList(strArray))

        End Function

    End Class
    ''' <summary>
    ''' Weekly Timer編集クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer


        ''' <summary>
        ''' 新データマネージャのデータインスタンスをもとに旧VERのインスタンスを作成します。
        ''' </summary>
        ''' <param name="source">Ver.5のデータインスタンス</param>
        ''' <returns>Ver.2の新データマネージャのデータインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim strArray As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            strArray = V50toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            Dim strCItem As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Second stage: the V30 timer becomes a new V23 timer.
            strCItem = V30toV23.Admin.CWeeklyTimer.ConvertItem(strArray, Nothing)

            ' Unlike CIPFiltering.ConvertItem, dest is allocated here when it is Nothing. The
            ' final converter therefore always gets an object, and the caller's ByRef variable
            ' receives it.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(strCItem, dest)

        End Function

        ''' <summary>
        ''' 新データマネージャのデータインスタンスをもとに旧VERのインスタンスを作成します。
        ''' </summary>
        ''' <param name="sourceList">Ver.5のデータインスタンス</param>
        ''' <returns>Ver.2の新データマネージャのデータインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim strArray As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            strArray = V50toV30.Admin.CWeeklyTimer.ConvertList(sourceList)

            Dim strCList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The V23 list from this stage is the only input to the final V20 conversion.
            strCList = V30toV23.Admin.CWeeklyTimer.ConvertList(strArray)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(strCList)

        End Function

        ''' <summary>
        ''' 新データマネージャのデータインスタンスをもとに旧VERのインスタンスを作成します。
        ''' </summary>
        ''' <param name="source">Ver.5のデータインスタンス</param>
        ''' <returns>Ver.2の新データマネージャのデータインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim strArray As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch-time conversion reuses the CWeeklyTimer converters at every version stage.
            strArray = V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            Dim strCItem As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            strCItem = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(strArray, Nothing)

            ' Allocated before the final step, as in ConvertItem, so the caller's ByRef variable
            ' ends up with the V20 object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(strCItem, dest)

        End Function


        ''' <summary>
        ''' 新データマネージャのデータインスタンスをもとに旧VERのインスタンスを作成します。
        ''' </summary>
        ''' <param name="source">Ver.5のデータインスタンス</param>
        ''' <returns>Ver.2の新データマネージャのデータインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim strArray As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime follows the same chain as lunch time, also through the CWeeklyTimer
            ' converters.
            strArray = V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            Dim strCItem As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            strCItem = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(strArray, Nothing)

            ' Same allocate-before-final-step rule as the other CWeeklyTimer methods.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(strCItem, dest)

        End Function

    End Class

End Namespace
