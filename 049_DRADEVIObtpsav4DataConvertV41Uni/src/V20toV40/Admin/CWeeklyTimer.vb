' Converts weekly timer data from v2 to v4.0: the timer item, its settings collection, and its
' lunch-time and overtime parameters. Each method feeds its input through three converters,
' innermost first: the V20toV23 converter of the DataConvertV23 library, then V23toV30, then
' V30toV40. The methods share no state, so a caller may convert any one part on its own.
Option Strict On
Option Explicit On

Imports dos20 = DRADEVIO.bt.psa.v2.DataObject

Imports dos23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports dos30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports dos40 = DRADEVIO.bt.psa.v4.DataObjectV40

Imports dco20 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV40.Admin


    ''' <summary>
    ''' Each method assigns its result to the function name instead of using Return. Since every
    ''' body is a single statement, the effect is the same.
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
                                            ByRef dest As dos40.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                as dos40.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The two intermediate stages receive Nothing as their destination, so only the final
            ' stage sees the caller's dest.
            ConvertItem = V30toV40.Admin.CWeeklyTimer.ConvertItem(V23toV30.Admin.CWeeklyTimer.ConvertItem(dco20.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)

        End Function


        ''' <summary>
        ''' 変更するメソッド
        ''' </summary>
        ''' <param name="source">元コレクション</param>
        ''' <returns>先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As dos20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                    As dos40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The settings collection takes no destination and is converted in full at each stage
            ' before being handed on.
            ConvertList = V30toV40.Admin.CWeeklyTimer.ConvertList(V23toV30.Admin.CWeeklyTimer.ConvertList(dco20.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))

        End Function


        ''' <summary>
        ''' 変更するメソッド
        ''' </summary>
        ''' <param name="source">元コレクション</param>
        ''' <param name="dest">先コレクション</param>
        ''' <returns>先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As dos20.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As dos40.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                As dos40.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch-time parameters go through the same three-stage chain, so they can be
            ' converted on their own without a whole timer item.
            ConvertLunchTime = V30toV40.Admin.CWeeklyTimer.ConvertLunchTime(V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(dco20.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' 変更するメソッド
        ''' </summary>
        ''' <param name="source">元コレクション</param>
        ''' <param name="dest">先コレクション</param>
        ''' <returns>先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As dos20.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As dos40.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                as dos40.Device.AdminSetting.Permanent.Parameter.COverTime

            ' This follows the same pattern as ConvertLunchTime: Nothing for both intermediate
            ' destinations and dest for the last. An exception in any stage propagates unchanged,
            ' since nothing here catches it.
            ConvertOverTime = V30toV40.Admin.CWeeklyTimer.ConvertOverTime(V23toV30.Admin.CWeeklyTimer.ConvertOverTime(dco20.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)

        End Function

#End Region

    End Class
End Namespace
