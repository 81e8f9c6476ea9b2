' Converts weekly-timer admin settings from the V20 data model to V67 by chaining three existing
' converters: V20 to V23, V23 to V30, then V30 to V67. Each public method handles one kind of
' object (a timer item, a timer-setting collection, lunch time or overtime) and runs the same
' three steps in that fixed order, because each step accepts only the type the previous one
' produced. No state is kept between calls, and only the final V30-to-V67 step receives the
' caller's destination object.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports ConvV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports ConvV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports ConvV67 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity

Namespace V20toV67.Admin
    Public Class CWeeklyTimer
        '*****************************************************************************
        '関数名      ：ConvertItem
        '関数機能    ：ItemをV20からV67へ変換する
        '入力        ：source  - 旧設定
        '              dest    - 新設定（既存設定がある場合）
        '戻り        ：V67Object - 作成した設定
        '*****************************************************************************
        Public Overloads Shared Function ConvertItem(ByVal source As V20.CWeeklyTimer,
                                   ByRef dest As V67.CWeeklyTimer) As V67.CWeeklyTimer


            ' Both intermediates start as Nothing and are passed as the destination of their step,
            ' so no existing V23 or V30 object is offered for reuse. Each step's return value is
            ' what carries the data forward.
            Dim sourcev23 As V23.CWeeklyTimer = Nothing
            Dim destv30 As V30.CWeeklyTimer = Nothing


            sourcev23 = ConvV23.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, sourcev23)
            destv30 = ConvV30.V23toV30.Admin.CWeeklyTimer.ConvertItem(sourcev23, destv30)

            ' Only here does the caller's dest reach a converter, so any existing V67 timer the
            ' caller supplies goes to the last step, and that step's result is returned.
            Return ConvV67.V30toV67.Admin.CWeeklyTimer.ConvertItem(destv30, dest)
        End Function


        '*****************************************************************************
        '関数名      ：ConvertList
        '関数機能    ：ListをV20からV67へ変換する
        '入力        ：sourceCollection  - 旧設定
        '戻り        ：destCollection    - 新設定
        '*****************************************************************************
        Public Shared Function ConvertList(ByVal source As V20.Parameter.CWeeklyTimerSettingCollection) As V67.Parameter.CWeeklyTimerSettingCollection

            ' The inner call runs first: the V20 collection becomes a V23 collection, which is
            ' then converted to V30. The nesting cannot be reversed, because each ConvertList
            ' takes only the previous version's collection type.
            Dim s = ConvV30.V23toV30.Admin.CWeeklyTimer.ConvertList(ConvV23.V20toV23.Admin.CWeeklyTimer.ConvertList(source))

            Return ConvV67.V30toV67.Admin.CWeeklyTimer.ConvertList(s)

        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertLunchTime(ByVal source As V20.Parameter.CLunchTime,
                         ByRef dest As V67.Parameter.CLunchTime) As V67.Parameter.CLunchTime
            Dim sourcev23 As V23.Parameter.CLunchTime = Nothing
            Dim destv30 As V30.Parameter.CLunchTime = Nothing


            ' This is the same three-step chain as ConvertItem, applied to the lunch-time
            ' parameter; as there, only the V30-to-V67 step gets the caller's dest.
            sourcev23 = ConvV23.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, sourcev23)
            destv30 = ConvV30.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(sourcev23, destv30)

            Return ConvV67.V30toV67.Admin.CWeeklyTimer.ConvertLunchTime(destv30, dest)
        End Function
        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertOverTime(ByVal source As V20.Parameter.COverTime,
                         ByRef dest As V67.Parameter.COverTime) As V67.Parameter.COverTime
            Dim sourcev23 As V23.Parameter.COverTime = Nothing
            Dim destv30 As V30.Parameter.COverTime = Nothing


            sourcev23 = ConvV23.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, sourcev23)
            destv30 = ConvV30.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(sourcev23, destv30)

            Return ConvV67.V30toV67.Admin.CWeeklyTimer.ConvertOverTime(destv30, dest)
        End Function

    End Class
End Namespace
