' Converts weekly timer, lunch-time and overtime settings from the V31 model to the V20 model.
' Each single-object method runs the V31-to-V30 and V30-to-V23 stages into a newly built V23
' object and makes sure a V20 destination exists. The V23-to-V20 stage then fills that
' destination. The list method chains all three stages directly. No state is kept between calls.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter

Namespace V31toV20.Admin
    Public Class CWeeklyTimer

#Region "タイマー設定"

#Region "静的メソッド"

        ''' <summary>
        ''' タイマー設定の変換を行います。
        ''' </summary>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Both earlier stages get Nothing as destination, so objV23 is always a newly built
            ' intermediate object and the source is only read.
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV31.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            ' The V20 target is created here and not left to the last stage. Because dest is
            ' ByRef, the caller's variable then refers to the new object, and the last stage
            ' always receives a target that is not Nothing.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(objV23, dest)
        End Function

        ''' <summary>
        ''' タイマー設定コレクションの変換を行います。
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The list passes through all three stages with no caller-supplied destination, and
            ' the result is whatever the last stage returns.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(DataConvertV31.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))
        End Function

#End Region

#End Region

#Region "ランチタイム"

#Region "静的メソッド"

        ''' <summary>
        ''' ランチタイムの変換を行います。
        ''' </summary>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Follows the same pattern as ConvertItem: a new V23 lunch-time object is built first,
            ' then the V20 target is created when the caller passed Nothing, and the last stage
            ' fills it.
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV31.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(objV23, dest)
        End Function

#End Region

#End Region

#Region "オーバー設定"

#Region "静的メソッド"

        ''' <summary>
        ''' オーバー設定の変換を行います。
        ''' </summary>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Follows the same pattern for overtime settings: the V23 intermediate comes first, so
            ' a missing V20 target can be created before the final stage writes into it.
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV31.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(objV23, dest)
        End Function

#End Region

#End Region

    End Class
End Namespace
