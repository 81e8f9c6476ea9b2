' Converts V53 weekly timer settings to the V20 form, covering the timer itself, its lunch-time
' and overtime parts, and the timer setting list. Each conversion goes through the V53-to-V30,
' V30-to-V23 and V23-to-V20 converters. The item methods first build a V23 object from the two
' earlier stages, each given Nothing as target. They then make sure a V20 target exists before
' handing both to the last stage. ConvertList chains the three list converters directly, with no
' target at any stage.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports V20 = DRADEVIO.bt.psa.v2
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V62 = DRADEVIO.bt.psa.v4.DataConvertV62
Namespace V53toV20.Admin
    ''' <summary>
    ''' The class has no fields, so each call depends only on its arguments.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' CWeeklyTimerのコピー
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V53.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As V20.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As V20.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            ' V53 -> V30 -> V23 -> V20
            Dim v23Item As V20.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = _
                    V62.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem( _
                     V62.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), _
                    Nothing)

            ' dest is created here when missing, so the V23toV20 stage always receives a target.
            ' Because dest is ByRef, the caller's variable then refers to the new object.
            If dest Is Nothing Then dest = New V20.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The last stage's result is returned as is.
            Return V20.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(v23Item, dest)

        End Function

        ''' <summary>
        ''' CWeeklyTimerSettingCollectionのコピー
        ''' </summary>
        ''' <param name="sourceList">コピー元リスト</param>
        ''' <returns>コピーしたList</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As V20.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' V53 -> V30 -> V23 -> V20
            Return V20.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList( _
                    V62.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList( _
                     V62.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))

        End Function

        ''' <summary>
        ''' CLunchTimeのコピー
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, _
                                                ByRef dest As V20.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V20.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' V53 -> V30 -> V23 -> V20
            Dim v23Item As V20.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                    V62.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
                     V62.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), _
                    Nothing)

            ' As in ConvertItem, a missing lunch-time target is created before the final stage,
            ' and the caller's ByRef variable receives it.
            If dest Is Nothing Then dest = New V20.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Whatever the V23toV20 lunch-time converter returns is what the caller gets.
            Return V20.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v23Item, dest)

        End Function

        ''' <summary>
        ''' COverTimeのコピー
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As COverTime, _
                                               ByRef dest As V20.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As V20.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            ' V53 -> V30 -> V23 -> V20
            Dim v23Item As V20.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = _
                    V62.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime( _
                     V62.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), _
                    Nothing)

            ' The same order applies to overtime: build the V23 object, ensure a V20 target
            ' exists, then run the final stage.
            If dest Is Nothing Then dest = New V20.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Whatever the V23toV20 overtime converter returns is what the caller gets.
            Return V20.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v23Item, dest)

        End Function

    End Class
End Namespace
