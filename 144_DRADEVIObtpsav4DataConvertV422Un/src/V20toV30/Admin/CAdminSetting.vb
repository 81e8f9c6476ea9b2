' Converts administrator settings from V20 to V30 objects by passing each through the V23 form.
' This covers the weekly timer with its lunch-time and overtime parameters, and IP filtering with
' its address-range list. Every method calls the matching V20toV23 converter first, then the
' V23toV30 converter, and returns that second result. The two classes keep no state; their
' constructors do nothing and all work is in shared functions.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V20toV30.Admin
Imports SrcV20 = DRADEVIO.bt.psa.v2.DataObject
Imports MidV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DstV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports ConvToV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports ConvToV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30

Namespace V20toV30.Admin
    ''' <summary>
    ''' Weekly timer conversions. Each shared function mirrors a method of the same name on both the
    ''' V20toV23 and V23toV30 CWeeklyTimer converters.
    ''' </summary>
    Public Class CWeeklyTimer

#Region " C/Destructor "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

#End Region

#Region " Shared メソッド一覧 "

        ''' <summary>
        ''' 週間タイマー設定の変換
        ''' </summary>
        ''' <param name="source">変換元のデータオブジェクト</param>
        ''' <param name="dest">変換先のデータオブジェクト</param>
        ''' <returns>変換先のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As SrcV20.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DstV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DstV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim obj2 As MidV23.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Nothing is given as the V23 destination, so the intermediate object is only what the
            ' first converter returns.
            obj2 = ConvToV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' The caller's dest goes only to this second step, which produces the V30 result.
            Return ConvToV30.Admin.CWeeklyTimer.ConvertItem(obj2, dest)
        End Function

        ''' <summary>
        ''' 週間タイマー設定リストの変換
        ''' </summary>
        ''' <param name="source">変換元のデータオブジェクト</param>
        ''' <returns>変換先のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As SrcV20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DstV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim obj2 As MidV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The list route takes no destination. Each step returns a collection, and the V23 one
            ' exists only to feed the next call.
            obj2 = ConvToV23.Admin.CWeeklyTimer.ConvertList(source)
            Return ConvToV30.Admin.CWeeklyTimer.ConvertList(obj2)
        End Function

        ''' <summary>
        ''' 昼休み設定の変換
        ''' </summary>
        ''' <param name="source">変換元のデータオブジェクト</param>
        ''' <param name="dest">変換先のデータオブジェクト</param>
        ''' <returns>変換先のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As SrcV20.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DstV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DstV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim obj2 As MidV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' As with the timer itself, the V23 lunch-time object comes from the return value, not
            ' from a supplied destination.
            obj2 = ConvToV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            Return ConvToV30.Admin.CWeeklyTimer.ConvertLunchTime(obj2, dest)
        End Function

        ''' <summary>
        ''' 時間外設定の変換
        ''' </summary>
        ''' <param name="source">変換元のデータオブジェクト</param>
        ''' <param name="dest">変換先のデータオブジェクト</param>
        ''' <returns>変換先のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As SrcV20.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DstV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DstV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim obj2 As MidV23.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime settings take the same two steps. The order matters because the V23toV30
            ' converter is fed the V23 object produced here.
            obj2 = ConvToV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            Return ConvToV30.Admin.CWeeklyTimer.ConvertOverTime(obj2, dest)
        End Function

#End Region


    End Class

    ''' <summary>
    ''' IP filtering conversions, laid out like CWeeklyTimer above, with one item method and one
    ''' list method.
    ''' </summary>
    Public Class CIPFiltering

#Region " C/Destructor "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

#End Region

#Region " Shared メソッド一覧 "

        ''' <summary>
        ''' IP フィルタリング設定の変換
        ''' </summary>
        ''' <param name="source">変換元のデータオブジェクト</param>
        ''' <param name="dest">変換先のデータオブジェクト</param>
        ''' <returns>変換先のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As SrcV20.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DstV30.Device.AdminSetting.Network.CIPFiltering) As DstV30.Device.AdminSetting.Network.CIPFiltering
            Dim obj2 As MidV23.Device.AdminSetting.Network.CIPFiltering

            ' The V20 filtering settings are first turned into a V23 object, with Nothing as its
            ' destination.
            obj2 = ConvToV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return ConvToV30.Admin.CIPFiltering.ConvertItem(obj2, dest)
        End Function

        ''' <summary>
        ''' IP フィルタリング (範囲指定アドレスリスト) の変換
        ''' </summary>
        ''' <param name="source">変換元のデータオブジェクト</param>
        ''' <returns>変換先のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As SrcV20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DstV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim obj2 As MidV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The address-range list is converted as a whole at each step; no start index or
            ' destination is involved.
            obj2 = ConvToV23.Admin.CIPFiltering.ConvertList(source)
            Return ConvToV30.Admin.CIPFiltering.ConvertList(obj2)
        End Function

#End Region

    End Class

End Namespace
