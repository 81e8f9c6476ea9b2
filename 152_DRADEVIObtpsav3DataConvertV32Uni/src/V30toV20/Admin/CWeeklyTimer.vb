' Converts V30 weekly-timer data, meaning the timer itself, its settings list, lunch time and
' overtime, down to V20 by going through V23. Each method first calls the same-named V30-to-V23
' converter with no destination, then hands the V23 result to the V23-to-V20 converter. The three
' item converters differ from plain pass-through wrappers. When the caller passes Nothing, they
' create an empty V20 object before the second step, and because dest is ByRef, the caller's
' variable receives that new instance. ConvertList has no destination and simply returns the list
' produced by the second step. No state is shared between calls.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V30toV20.Admin
    ''' <summary>
    ''' WeeklyTimer変換クラスです。
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' アイテムの内容を変換します。
        ''' </summary>
        ''' <param name="source">変換前オブジェクト（コピー元）</param>
        ''' <param name="dest">変換後オブジェクト（コピー先）</param>
        ''' <returns>dest引数で渡したオブジェクト</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer _
                                                     , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) _
        As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            ' V30⇒V23
            Dim V23Temp As V23.Device.AdminSetting.Permanent.CWeeklyTimer = _
                    V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            ' V23⇒V20
            If dest Is Nothing Then
                ' Creating the V20 object here means the V23-to-V20 step always receives a
                ' non-null target. Since dest is ByRef, a caller that passed Nothing ends up
                ' holding this new instance as well as getting it back.
                dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            ' The V23 intermediate is written into dest, which is either the caller's object or
            ' the one just created, and that step's result is returned.
            Return V23toV20.Admin.CWeeklyTimer.ConvertItem(V23Temp, dest)

        End Function

        ''' <summary>
        ''' 変換前アイテムの内容を、変換後インスタンスのアイテムに変換します。
        ''' </summary>
        ''' <param name="sourceList">変換前コレクション（コピー元）</param>
        ''' <returns>変換後コレクション（コピー先）</returns>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' V30⇒V23
            Dim V23Temp As V23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                    V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)

            ' V23⇒V20
            Return V23toV20.Admin.CWeeklyTimer.ConvertList(V23Temp)

        End Function

        ''' <summary>
        ''' ランチタイム設定を変換します。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>dest引数で渡したオブジェクト</returns>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                          , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
        As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' V30⇒V23
            Dim V23Temp As V23.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                    V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            ' V23⇒V20
            If dest Is Nothing Then
                ' Same guard as ConvertItem, applied to lunch time. A missing destination is
                ' replaced by a new V20 CLunchTime, and the caller's ByRef variable then refers to
                ' it.
                dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            ' The lunch-time values from the V23 intermediate go into the non-null dest, and the
            ' V23-to-V20 result is returned.
            Return V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(V23Temp, dest)

        End Function

        ''' <summary>
        ''' オーバータイム運用を変換します。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>dest引数で渡したオブジェクト</returns>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime _
                                                         , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) _
        As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            ' V30⇒V23
            Dim V23Temp As V23.Device.AdminSetting.Permanent.Parameter.COverTime = _
                    V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            ' V23⇒V20
            If dest Is Nothing Then
                ' When the caller passes no overtime object, a new V20 COverTime is made so the
                ' second step has somewhere to write. The caller receives it through the ByRef
                ' argument.
                dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            ' The V23-to-V20 overtime conversion fills dest, and its return value becomes this
            ' method's result.
            Return V23toV20.Admin.CWeeklyTimer.ConvertOverTime(V23Temp, dest)

        End Function

    End Class

End Namespace
