' Converts weekly timer data from v2 to v4.01: the timer item, its settings collection, and its
' lunch-time and overtime parameters. Each method forwards its arguments in a single call to the
' matching method of the V20toV401 converter in the DataConvertV401 library. This differs from the
' V20toV40 chain, which passes through V20toV23 and V23toV30. No state is kept, so parts can be
' converted alone or in any order.
Option Strict On
Option Explicit On

Imports dos20 = DRADEVIO.bt.psa.v2.DataObject
Imports dos401 = DRADEVIO.bt.psa.v4.DataObjectV401

Imports dco401 = DRADEVIO.bt.psa.v4.DataConvertV401

Namespace V20toV401.Admin


    ''' <summary>
    ''' Results are assigned to the function name rather than returned, which has the same effect
    ''' here.
    ''' </summary>
    Public Class CWeeklyTimer

#Region "メソッド定義"

        ''' <summary>
        ''' 変更するメソッド
        ''' </summary>
        ''' <param name="source">元コレクション</param>
        ''' <param name="dest">先コレクション</param>
        ''' <returns>先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As dos20.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                            ByRef dest As dos401.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                As dos401.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest, which is taken ByRef here, is handed on to the library exactly as received.
            ConvertItem = dco401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function


        ''' <summary>
        ''' 変更するメソッド
        ''' </summary>
        ''' <param name="source">元コレクション</param>
        ''' <returns>先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As dos20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                    As dos401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The settings collection is converted without a destination, and the library's
            ' collection is the result.
            ConvertList = dco401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertList(source)

        End Function


        ''' <summary>
        ''' 変更するメソッド
        ''' </summary>
        ''' <param name="source">元コレクション</param>
        ''' <param name="dest">先コレクション</param>
        ''' <returns>先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As dos20.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As dos401.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                As dos401.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch-time conversion mirrors ConvertItem: source and dest pass through unchanged.
            ConvertLunchTime = dco401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        ''' <summary>
        ''' 変更するメソッド
        ''' </summary>
        ''' <param name="source">元コレクション</param>
        ''' <param name="dest">先コレクション</param>
        ''' <returns>先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As dos20.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As dos401.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                As dos401.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime follows the same path. Exceptions from the library are not caught here and
            ' reach the caller.
            ConvertOverTime = dco401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

#End Region

    End Class
End Namespace
