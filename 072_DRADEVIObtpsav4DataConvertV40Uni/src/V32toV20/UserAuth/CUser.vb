' Converts V32 user data into the V20 format: user collections, single user records, per-user auth
' settings, and paper-type and paper-size counters. It holds no logic of its own. Each method
' hands its V32 input to the V32toV30 converter, passes that result to V30toV23, and returns what
' V23toV20 produces from it. Single-object methods give Nothing as the destination to both
' intermediate stages, so only the final step touches the caller's dest. No state is shared
' between calls.
Imports DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V32toV20.UserAuth
    ''' <summary>
    ''' 一人分のユーザー情報をSC3020の変換元データの集合クラスの形式のデータに変換する
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' 変換元データをSC3020の変換先データの集合クラスに変換する
        ''' </summary>
        ''' <param name="sourceList">変換元(DataObjectV32)</param>
        ''' <returns>変換先(DataObject)</returns>
        Public Overloads Shared Function CreateCollection( _
        ByVal sourceList As DataObjectV32.Device.UserAuth.CUserInfoCollection _
        ) As DataObject.Device.UserAuth.CUserInfoCollection

            ' Read inside out: the V32 collection becomes a V30 collection, then a V23 collection,
            ' then a V20 collection, with each stage consuming the previous stage's return value.
            Return V23toV20.UserAuth.CUser.CreateCollection( _
            V30toV23.UserAuth.CUser.CreateCollection( _
            V32toV30.UserAuth.CUser.CreateCollection(sourceList)))

        End Function


        ''' <summary>
        ''' 指定位置から指定数のオブジェクトをコピーする
        ''' </summary>
        ''' <param name="sourceList">変換元Object</param>
        ''' <param name="destList">変換先Object</param>
        ''' <param name="intStartIndex">[IN]設定する位置</param>
        ''' <returns>セットしたオブジェクト数</returns>
        Public Overloads Shared Function MoveCollection( _
                        ByVal sourceList As DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                        ByRef destList As DataObject.Device.UserAuth.CUserInfoCollection, _
                        ByVal intStartIndex As Integer _
                        ) As Integer

            ' Only the first two stages build collections. The V23→V20 MoveCollection then places
            ' items into destList starting at intStartIndex, and the count it returns is this
            ' method's result. The full source is converted to V23 before that step begins.
            Return V23toV20.UserAuth.CUser.MoveCollection( _
            V30toV23.UserAuth.CUser.CreateCollection( _
            V32toV30.UserAuth.CUser.CreateCollection(sourceList)), _
            destList, _
            intStartIndex)

        End Function

        ''' <summary>
        ''' 変換の処理を行う
        ''' </summary>
        ''' <param name="source">変換元(DataObjectV32)</param>
        ''' <param name="dest">変換先(DataObject)</param>
        ''' <returns>変換先(DataObject)</returns>
        Public Overloads Shared Function ConvertItem( _
        ByVal source As DataObjectV32.Device.UserAuth.CUserInfo, _
        ByVal dest As DataObject.Device.UserAuth.CUserInfo _
        ) As DataObject.Device.UserAuth.CUserInfo

            ' Because dest is ByVal, a replacement object made in the final step cannot reach the
            ' caller's variable; read the result from the return value.
            Return V23toV20.UserAuth.CUser.ConvertItem( _
            V30toV23.UserAuth.CUser.ConvertItem( _
            V32toV30.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' 部門管理情報の保持クラスをSC3020部門情報の保持クラスの形式のデータに変換する
        ''' </summary>
        ''' <param name="source">変換元(DataObjectV32)</param>
        ''' <param name="dest">変換先(DataObject)</param>
        ''' <returns>変換先(DataObject)</returns>
        Public Overloads Shared Function ConvertAuthUserSetting( _
        ByVal source As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting _
        ) As DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            ' The auth user setting passes through the same chain. The intermediate V30 and V23
            ' objects start from Nothing and are not stored anywhere by this class.
            Return V23toV20.UserAuth.CUser.ConvertAuthUserSetting( _
            V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
            V32toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' 用紙分類別カウンターの保持クラスをSC3020部門情報の保持クラスの形式のデータに変換する
        ''' </summary>
        ''' <param name="source">変換元(DataObjectV32)</param>
        ''' <param name="dest">変換先(DataObject)</param>
        ''' <returns>変換先(DataObject)</returns>
        Public Overloads Shared Function ConvertTypeCounter( _
        ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter _
        ) As DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' Paper-type counters follow the V32→V30→V23→V20 order, and dest is offered only to
            ' the last stage.
            Return V23toV20.UserAuth.CUser.ConvertTypeCounter( _
            V30toV23.UserAuth.CUser.ConvertTypeCounter( _
            V32toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' 用紙サイズ別カウンターの保持クラスをSC3020部門情報の保持クラスの形式のデータに変換する
        ''' </summary>
        ''' <param name="source">変換元(DataObjectV32)</param>
        ''' <param name="dest">変換先(DataObject)</param>
        ''' <returns>変換先(DataObject)</returns>
        Public Overloads Shared Function ConvertSizeCounter( _
        ByVal source As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter _
        ) As DataObject.Device.UserAuth.Parameter.CSizeCounter

            ' Paper-size counters use the identical pipeline; each stage's parameter type is the
            ' previous stage's return type, so the stages must stay in this order.
            Return V23toV20.UserAuth.CUser.ConvertSizeCounter( _
            V30toV23.UserAuth.CUser.ConvertSizeCounter( _
            V32toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)

        End Function

    End Class
End Namespace
