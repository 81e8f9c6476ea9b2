' Converts V53 IP filtering and weekly timer admin settings to the v20 format by passing each
' value through the V53-to-V30, V30-to-V23 and V23-to-V20 converters in turn. CIPFiltering
' forwards the caller's dest straight to the last step. CWeeklyTimer and its lunch-time and
' overtime helpers first create dest when it is Nothing, then let the last step fill it. The V30
' and V23 objects are always built new, so nothing from an earlier call is reused.
Option Strict Off


Namespace V53toV20.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' CIPFiltering変換
    ''' </summary>
    ''' <param name="source">変換元CIPFiltering</param>
    ''' <param name="dest">宛先CIPFiltering</param>
    ''' <returns>変換後のCIPFiltering</returns>
    ''' <remarks>v20.dll用コード</remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) _
                                        As v2.DataObject.Device.AdminSetting.Network.CIPFiltering

        ' The caller's dest, possibly Nothing, goes unchanged to the V23-to-V20 step. Unlike
        ' CWeeklyTimer, this method does not create it first.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem( _
            DataConvertV611.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem( _
            DataConvertV611.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' リスト変換
    ''' </summary>
    ''' <param name="sourceList">変換元CFilteringAddressRangeCollection</param>
    ''' <returns>変換後のCFilteringAddressRangeCollection</returns>
    ''' <remarks>v20.dll用コード</remarks>
    Public Shared Function ConvertList( _
                           ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                           As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Takes and returns a single address range, not a collection. Each step converts the
        ' range, and its result becomes the input of the next step.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList( _
            DataConvertV611.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList( _
            DataConvertV611.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList)))
    End Function

End Class

''' <summary>
''' Each method converts to a V23 object before preparing the v20 target, so a failure in the
''' earlier steps leaves dest untouched.
''' </summary>
Public Class CWeeklyTimer

    ''' <summary>
    ''' CWeeklyTimer変換
    ''' </summary>
    ''' <param name="source">変換元CWeeklyTimer</param>
    ''' <param name="dest">宛先CWeeklyTimert</param>
    ''' <returns>変換後のCWeeklyTimer</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                        As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

        Dim v23Item As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = _
            DataConvertV611.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem( _
                DataConvertV611.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
        ' Creating dest here means the final step always writes into an existing object. Because
        ' dest is ByRef, the caller's variable also receives it when it was Nothing.
        If dest Is Nothing Then
            dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(v23Item, dest)

    End Function

    ''' <summary>
    ''' CWeeklyTimerSettingCollectionの生成
    ''' </summary>
    ''' <param name="sourceList">変換元CWeeklyTimerSettingCollection</param>
    ''' <returns>CWeeklyTimerSettingCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList( _
                                        ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                        As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' No target is passed at any step, so the result is always a new v20 collection.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList( _
                DataConvertV611.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList( _
                    DataConvertV611.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))

    End Function

    ''' <summary>
    ''' CLunchTime変換
    ''' </summary>
    ''' <param name="source">変換元CLunchTime</param>
    ''' <param name="dest">変換先CLunchTime</param>
    ''' <returns>変換後のCLunchTime</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime( _
                            ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                            ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                            As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Same order as ConvertItem: V53 is converted to V23 first, then the v20 target is created
        ' if needed and filled by the last step.
        Dim v23Item As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
            DataConvertV611.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
                DataConvertV611.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
        If dest Is Nothing Then
            dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        End If

        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v23Item, dest)

    End Function

    ''' <summary>
    ''' COverTime変換
    ''' </summary>
    ''' <param name="source">変換元COverTime</param>
    ''' <param name="dest">変換先COverTime</param>
    ''' <returns>変換後のCOverTime</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime( _
                            ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, _
                            ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) _
                            As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Follows the lunch-time pattern for the overtime setting. The V23 object is dropped once
        ' the final step has read it.
        Dim v23Item As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = _
            DataConvertV611.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime( _
                DataConvertV611.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
        If dest Is Nothing Then
            dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If

        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v23Item, dest)

    End Function

End Class
End Namespace
