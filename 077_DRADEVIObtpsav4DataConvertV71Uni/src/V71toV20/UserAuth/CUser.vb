' Converts V7.1 user-authentication user data to V2.0 by chaining the V71toV30, V30toV23 and
' DataConvertV23 V23toV20 converters. The innermost call runs first, and the result of the last
' stage is returned unchanged. The application option is used only by the first stage, for user
' lists, user items and the auth-user setting. The later stages and both counter conversions never
' receive it. Intermediate stages get Nothing as their destination, so only the final V2.0 stage
' touches the caller's object or list.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V71toV20.UserAuth

    Public Class CUser

#Region "コレクション"

        ''' <summary>
        ''' コレクション変換
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション(V7.1)</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>変換先コレクション(V2.0)</returns>
        Public Shared Function CreateCollection( _
                ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                ByVal oAppOption As CAppOption) As DataObject.Device.UserAuth.CUserInfoCollection

            Dim oList As DataObject.Device.UserAuth.CUserInfoCollection = Nothing

            ' oAppOption is passed only to the V7.1-to-V3.0 step. Any effect it has on the result
            ' must come from that step, because the V3.0-to-V2.3 and V2.3-to-V2.0 steps are called
            ' without it.
            oList = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection( _
                            V30toV23.UserAuth.CUser.CreateCollection(V71toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)))

            Return oList
        End Function

        ''' <summary>
        '''  コレクションブロック移動
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション(V7.1)</param>
        ''' <returns>移動要素数</returns>
        Public Shared Function MoveCollection( _
                ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                ByRef destList As DataObject.Device.UserAuth.CUserInfoCollection, _
                ByVal intStartIndex As Integer, _
                ByVal oAppOption As CAppOption) As Integer

            ' The value -1 is a placeholder that is always replaced by the count returned from the
            ' V23toV20 block move.
            Dim intMoveCount As Integer = -1

            ' The full source list is converted to V2.3, using oAppOption in the first step,
            ' before the block move. intStartIndex and destList are used only by the final
            ' V23toV20 call.
            intMoveCount = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection( _
                            V30toV23.UserAuth.CUser.CreateCollection(V71toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), _
                            destList, intStartIndex)

            Return intMoveCount
        End Function

        ''' <summary>
        ''' 項目変換
        ''' </summary>
        ''' <param name="source">変換元項目(V7.1)</param>
        ''' <param name="dest">変換先項目(V2.0)</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>変換先項目(V2.0)</returns>
        Public Shared Function ConvertItem( _
                ByVal source As DataObjectV71.Device.UserAuth.CUserInfo, _
                ByVal dest As DataObject.Device.UserAuth.CUserInfo, _
                ByVal oAppOption As CAppOption) As DataObject.Device.UserAuth.CUserInfo

            Dim oItem As DataObject.Device.UserAuth.CUserInfo = Nothing

            ' The V71toV30 step gets source, a Nothing destination and the application option. The
            ' V30toV23 step gets that result and Nothing. The caller's dest, passed ByVal here,
            ' reaches only the V23toV20 step.
            oItem = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem( _
                            V30toV23.UserAuth.CUser.ConvertItem(V71toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)

            Return oItem
        End Function

#End Region

#Region "項目"

        ''' <summary>
        ''' 項目変換
        ''' </summary>
        ''' <param name="source">変換元項目(V7.1)</param>
        ''' <param name="dest">変換先項目(V2.0)</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>変換先項目(V2.0)</returns>
        Public Shared Function ConvertAuthUserSetting( _
                ByVal source As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, _
                ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                ByVal oAppOption As CAppOption) As DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            Dim oItem As DataObject.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            ' The auth-user setting is the only parameter conversion that needs the application
            ' option. As with the collection methods, the option is supplied to the first step
            ' only.
            oItem = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting( _
                            V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                                V71toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing), dest)

            Return oItem
        End Function

        ''' <summary>
        ''' 項目変換
        ''' </summary>
        ''' <param name="source">変換元項目(V7.1)</param>
        ''' <param name="dest">変換先項目(V2.0)</param>
        ''' <returns>変換先項目(V2.0)</returns>
        Public Shared Function ConvertTypeCounter( _
                ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, _
                ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter

            Dim oItem As DataObject.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' Type counters take no application option at any step. The chain is otherwise
            ' identical, with only the last step given the caller's ByRef dest.
            oItem = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter( _
                            V30toV23.UserAuth.CUser.ConvertTypeCounter( _
                                V71toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)

            Return oItem
        End Function

        ''' <summary>
        ''' 項目変換
        ''' </summary>
        ''' <param name="source">変換元項目(V7.1)</param>
        ''' <param name="dest">変換先項目(V2.0)</param>
        ''' <returns>変換先項目(V2.0)</returns>
        Public Shared Function ConvertSizeCounter( _
                ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, _
                ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter

            Dim oItem As DataObject.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' Size counters follow the same option-free chain. The value returned is whatever the
            ' V23toV20 step produces from the V2.3 intermediate.
            oItem = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter( _
                            V30toV23.UserAuth.CUser.ConvertSizeCounter( _
                                V71toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)

            Return oItem
        End Function


#End Region


    End Class

End Namespace
