' Converts V50 user data (user collections, single users, authentication user settings and type
' and size counters) to V20 by nesting the V50 to V30, V30 to V23 and V23 to V20 converters. The
' application option object travels only into the first stage, so any choices driven by that
' option happen during the V50 to V30 step, and later stages work from its output. V30 and V23
' objects are temporaries created inside each call, and only the final stage receives the caller's
' destination.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports V50O = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V20O = DRADEVIO.bt.psa.v2.DataObject
Imports V50Ou = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports V50OP = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports V20Ou = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports V20OP = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports P20O = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V30O = DRADEVIO.bt.psa.v3.DataObjectV30
Namespace V50toV20.UserAuth
    '*******************************************************************************
    '[Summary]
    '   User—̈AWfZ[}bvNXC
    '[Note]
    '   V50̃AhtbVŊeStB[hɑΉĂ悤ɕϊ
    '   
    '      [V50AhFV23AhF솇AhFV30AhFV40AhFV20]
    '
    '*******************************************************************************
    Public Class CUser

        '******************************************************************************
        '   This method generates new CUserInfoCollection object 
        '   which holds information of present object
        '   and return it
        '******************************************************************************/
        Public Shared Function CreateCollection(ByVal sourceList As V50Ou.CUserInfoCollection,
                                                ByVal oAppOption As P20O.CAppOption) As V20Ou.CUserInfoCollection
            ' oAppOption reaches only the innermost V50 to V30 call, because the V30 to V23 and
            ' V23 to V20 collection builders take no option. Any new option that must affect V20
            ' output therefore has to be applied in that first stage.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection( _
                DataConvertV70.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(
                V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As V50Ou.CUserInfoCollection,
                                              ByRef destList As V20Ou.CUserInfoCollection,
                                              ByVal intStartIndex As Integer,
                                              ByVal oAppOption As P20O.CAppOption) As Integer
            ' The whole sourceList is passed to the two inner stages whatever intStartIndex is.
            ' intStartIndex and destList are seen only by the V23 to V20 move, whose Integer
            ' result is returned unchanged.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection( _
                                    DataConvertV70.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                                    V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), _
                                    destList, _
                                    intStartIndex)
        End Function

        '*******************************************************************************
        '[oR[h`FCUserInfo
        '[Note]
        '   User—̈AWfZ[}bv
        '*******************************************************************************/

        Public Shared Function ConvertItem(ByVal source As V50Ou.CUserInfo, ByVal dest As V20Ou.CUserInfo,
                                           ByVal oAppOption As P20O.CAppOption) As V20Ou.CUserInfo
            ' dest is ByVal, so the caller's variable is never reassigned here. The first stage
            ' gets Nothing plus oAppOption, and the middle stage gets Nothing.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem( _
                   DataConvertV70.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( _
                   V50toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)
        End Function

        '******************************************************************************
        '$[oR[h`FCAuthUserSetting
        '$[Zbg`FÖ̊Ԃꎞ̐FCAuthUserSetting
        '$[Zbg`։FCAuthUserSetting
        '*******************************************************************************/
        Public Shared Function ConvertAuthUserSetting( _
                source As V50OP.CAuthUserSetting, _
                ByRef dest As V20OP.CAuthUserSetting, _
                ByVal oAppOption As P20O.CAppOption) As V20OP.CAuthUserSetting
            Dim newSource As V50OP.CAuthUserSetting = source
            ' An empty V30 target lets the first stage create the intermediate authentication user
            ' setting.
            Dim V30Values As V30O.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            ' The option object goes to the V50 to V30 step only. The caller's ByRef dest goes to
            ' the V23 to V20 step, and that step's result is returned.
            Dim returnValues As V20OP.CAuthUserSetting = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting( _
                    DataConvertV70.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                    V50toV30.UserAuth.CUser.ConvertAuthUserSetting(newSource, V30Values, oAppOption), Nothing), dest)

            Return returnValues
        End Function

        '******************************************************************************
        '$[oR[h`FCAuthUserSetting
        '$[Zbg`FÖ̊Ԃꎞ̐FCTypeCounter
        '$[Zbg`։FCTypeCounter
        '*******************************************************************************/
        Public Shared Function ConvertTypeCounter( _
                source As V50OP.CTypeCounter, _
                ByRef dest As V20OP.CTypeCounter) As V20OP.CTypeCounter
            Dim newSource As V50OP.CTypeCounter = source
            ' Type counters take no option object. The first stage gets an empty V30 target, the
            ' middle stage gets Nothing, and the last stage gets dest.
            Dim V30Values As V30O.Device.UserAuth.Parameter.CTypeCounter = Nothing

            Dim returnValues As V20OP.CTypeCounter = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter( _
                    DataConvertV70.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter( _
                    V50toV30.UserAuth.CUser.ConvertTypeCounter(newSource, V30Values), Nothing), dest)

            Return returnValues
        End Function

        '******************************************************************************
        '$[oR[h`FCAuthUserSetting
        '$[Zbg`FÖ̊ԔmlیPʂ̐FCSizeCounter
        '$[Zbg`FÖ̊ԔmlیPʂl
        '******************************************************************************/
        Public Shared Function ConvertSizeCounter( _
                source As V50OP.CSizeCounter, _
                ByRef dest As V20OP.CSizeCounter) As V20OP.CSizeCounter
            Dim newSource As V50OP.CSizeCounter = source
            ' Size counters follow the same route as type counters, with each stage converting the
            ' previous stage's output one version down.
            Dim V30Values As V30O.Device.UserAuth.Parameter.CSizeCounter = Nothing

            Dim returnValues As V20OP.CSizeCounter = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter( _
                    DataConvertV70.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter( _
                    V50toV30.UserAuth.CUser.ConvertSizeCounter(newSource, V30Values), Nothing), dest)

            Return returnValues
        End Function

    End Class
End Namespace
