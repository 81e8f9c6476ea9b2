' Converts administrator settings from V30 to V20 for two areas: network IP filtering and the
' permanent weekly timer with its lunch time and overtime entries. Each method first calls the
' matching V30-to-V23 converter in this assembly, then feeds that V23 intermediate to the
' V23-to-V20 converter of the V2 library. When the caller passes no destination, ConvertItem,
' ConvertLunchTime and ConvertOverTime of the weekly timer create an empty V20 one before the
' second stage runs. The IP filtering methods forward dest as received. Neither class keeps state.
Namespace V30toV20.Admin
    ''' <summary>
    ''' 管理者権限設定変換用クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering
        ''' <summary>
        ''' コピーする
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' The IP filtering object is first turned into a V23 intermediate with Nothing as its
            ' target.
            Dim v23Object As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = v4.DataConvertV55.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            ' dest is forwarded as received, including Nothing. Because it is ByRef, any object
            ' the V23-to-V20 step assigns becomes the caller's.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(v23Object, dest)
        End Function

        ''' <summary>
        ''' コピーする(List用)
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Despite the List name, a single filtering address range is converted. No target
            ' object is involved in either stage, so the result is whatever the V23-to-V20 step
            ' returns.
            Dim v23Object As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v4.DataConvertV55.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(v23Object)
        End Function
    End Class

    ''' <summary>
    ''' Converts the weekly timer from V30 to V20, covering the timer object, its setting
    ''' collection, and its lunch time and overtime parameters.
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' コピーする
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim v23Object As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = v4.DataConvertV55.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' A missing destination is replaced with a new V20 weekly timer before the second
            ' stage. Because dest is ByRef, the caller's variable then holds that instance; a dest
            ' that is not Nothing is passed to the V23-to-V20 step unchanged.
            If dest Is Nothing Then
                dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(v23Object, dest)
        End Function

        ''' <summary>
        ''' コピーする
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The setting collection is converted as a whole, V30 to V23 to V20, with no
            ' destination collection supplied.
            Dim v23Object As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV55.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(v23Object)
        End Function

        ''' <summary>
        ''' ランチタイムをコピーする
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim v23Object As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = v4.DataConvertV55.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' As in ConvertItem, the V23-to-V20 step does not receive Nothing for the lunch time
            ' target, and the caller gets the created object through the ByRef parameter.
            If dest Is Nothing Then
                dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v23Object, dest)
        End Function

        ''' <summary>
        ''' オーバータイムをコピーする
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim v23Object As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = v4.DataConvertV55.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' As with lunch time, an empty overtime object is created for a Nothing dest, so the
            ' second stage is given a target in both cases.
            If dest Is Nothing Then
                dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v23Object, dest)
        End Function
    End Class

End Namespace
