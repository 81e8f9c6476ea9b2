' Converts weekly timer settings and their lunch-time, overtime and setting-list parts from the
' V30 data objects to the V20 ones in two stages. Each method first runs the V30toV23 converter
' and then feeds its V23 result to the V23toV20 converter. The V23 objects exist only inside each
' call, and the methods share no state. The item methods create a V20 target when the caller
' passes Nothing. The list method takes no target and returns the second stage's result.
Option Strict Off
Option Explicit On

Imports CollectionBase = System.Collections.CollectionBase
Imports System.Collections

Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports CWeeklyTimerSettingCollectionV20 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports CWeeklyTimerSettingCollectionV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports CLunchTimeV20 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports CLunchTimeV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports COverTimeV20 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
Imports COverTimeV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime


Namespace V30toV20.Admin
''' <summary>
''' CWeeklyTimer に関連するデータの変換を行うクラス
''' </summary>
Public Class CWeeklyTimer

    ''' <summary>
    ''' CWeeklyTimer から CWeeklyTimer へ値をコピーする
    ''' </summary>
    ''' <param name="source">コピー元のコレクション</param>
    ''' <param name="dest">コピー先のコレクション</param>
    ''' <returns>コピー先のコレクション</returns>
    ''' <remarks>
    ''' null が補正された部分は null(Nothing)に対応する型のデフォルト値となる<br/>
    ''' APIの場合は形式が合わない場合、その項目に対して API 側で定義されているデフォルトのデータを設定する<br/>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.CWeeklyTimer, ByRef dest As DataObjectV20.CWeeklyTimer) As DataObjectV20.CWeeklyTimer
        ' Nothing is passed as the target here, so the V23 intermediate is whatever the V30toV23
        ' converter returns, never an object supplied by the caller.
        Dim middleItem As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = v4.DataConvertV612.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        ' dest is ByRef, so an object created here also replaces the caller's Nothing. The caller
        ' receives it both as the return value and through the argument.
        If dest Is Nothing Then
            dest = New DataObjectV20.CWeeklyTimer
        End If
        ' The second stage gets the created or reused V20 object, so the caller's existing
        ' instance is the one handed on when dest was not Nothing.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(middleItem, dest)
    End Function

    ''' <summary>
    ''' CWeeklyTimerSettingCollection から CWeeklyTimerSettingCollection へ値をコピーする
    ''' </summary>
    ''' <param name="sourceList">コピー元のコレクション</param>
    ''' <returns>コピー先のコレクション</returns>
    ''' <remarks>
    ''' null が補正された部分は null(Nothing)に対応する型のデフォルト値となる<br/>
    ''' APIの場合は形式が合わない場合、その項目に対して API 側で定義されているデフォルトのデータを設定する<br/>
    ''' </remarks>
    Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollectionV30) As CWeeklyTimerSettingCollectionV20
        ' No target object is involved in either stage, unlike the item methods. Each call
        ' produces a separate V23 list.
        Dim middleList As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV612.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)

        ' The V20 collection is whatever the V23toV20 converter builds from the intermediate list.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(middleList)
    End Function

    ''' <summary>
    ''' CLunchTime から CLunchTime へ値をコピーする
    ''' </summary>
    ''' <param name="source">コピー元のコレクション</param>
    ''' <param name="dest">コピー先のコレクション</param>
    ''' <returns>コピー先のコレクション</returns>
    ''' <remarks>
    ''' null が補正された部分は null(Nothing)に対応する型のデフォルト値となる<br/>
    ''' APIの場合は形式が合わない場合、その項目に対して API 側で定義されているデフォルトのデータを設定する<br/>
    ''' </remarks>
    Public Shared Function ConvertLunchTime(ByVal source As CLunchTimeV30, ByRef dest As CLunchTimeV20) As CLunchTimeV20
        ' This is the same two-stage path as ConvertItem, applied to the lunch-time part.
        Dim middleItem As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = v4.DataConvertV612.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        ' Because dest is ByRef, a caller passing Nothing gets the new CLunchTimeV20 back in its
        ' own variable.
        If dest Is Nothing Then
            dest = New CLunchTimeV20
        End If
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(middleItem, dest)
    End Function

    ''' <summary>
    ''' COverTime から COverTime へ値をコピーする
    ''' </summary>
    ''' <param name="source">コピー元のコレクション</param>
    ''' <param name="dest">コピー先のコレクション</param>
    ''' <returns>コピー先のコレクション</returns>
    ''' <remarks>
    ''' null が補正された部分は null(Nothing)に対応する型のデフォルト値となる<br/>
    ''' APIの場合は形式が合わない場合、その項目に対して API 側で定義されているデフォルトのデータを設定する<br/>
    ''' </remarks>
    Public Shared Function ConvertOverTime(ByVal source As COverTimeV30, ByRef dest As COverTimeV20) As COverTimeV20
        ' This is the same two-stage path as ConvertItem, applied to the overtime part.
        Dim middleItem As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = v4.DataConvertV612.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        ' Because dest is ByRef, a caller passing Nothing gets the new COverTimeV20 back in its
        ' own variable.
        If dest Is Nothing Then
            dest = New COverTimeV20
        End If
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(middleItem, dest)
    End Function

End Class

End Namespace
