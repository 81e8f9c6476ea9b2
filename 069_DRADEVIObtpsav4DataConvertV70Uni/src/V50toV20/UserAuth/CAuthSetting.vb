' Converts V50 user-authentication settings to V20 by chaining three one-step converters, V50 to
' V30, V30 to V23 and V23 to V20, with each stage's output feeding the next. Neither method maps
' any field itself, so a change to what V20 receives belongs in one of those stage converters.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports V50O = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V20O = DRADEVIO.bt.psa.v2.DataObject
Imports V50Ou = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports V50OP = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports V20Ou = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports P20O = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V30O = DRADEVIO.bt.psa.v3.DataObjectV30
Namespace V50toV20.UserAuth
    '*******************************************************************************
    '[Summary]
    '   UserAuth—̈AWfZ[}bvNXC
    '[Note]
    '   V50̃AhtbVŊeStB[hɑΉĂ悤ɕϊ
    '   
    '      [V50AhFV23AhF솇AhFV30AhFV40AhFV20]
    '
    '*******************************************************************************
    Public Class CAuthSetting

        '$[oR[h`FCAuthSetting
        '$[Zbg`FÖ̊Ԃꎞ̐FCAuthSetting
        '$[Zbg`։FCAuthSetting
        '*******************************************************************************/
        Public Shared Function ConvertItem( _
                source As V50Ou.CAuthSetting, _
                ByRef dest As V20Ou.CAuthSetting, _
                ByVal IsNeedTrack As Boolean) As V20Ou.CAuthSetting
            ' newSource is only another name for source. V30Values starts as Nothing, so the first
            ' stage builds its own V30 result instead of filling an existing one.
            Dim newSource As V50Ou.CAuthSetting = source
            Dim V30Values As V30O.Device.UserAuth.CAuthSetting = Nothing

            ' The nesting runs innermost first. IsNeedTrack reaches only the V50 to V30 stage, and
            ' the V30 to V23 stage gets Nothing as its target. The caller's dest goes only to the
            ' last stage, which produces the returned V20 object.
            Dim returnValues As V20Ou.CAuthSetting = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem( _
                    DataConvertV70.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem( _
                    V50toV30.UserAuth.CAuthSetting.ConvertItem(newSource, V30Values, IsNeedTrack), Nothing), dest)

            Return returnValues
        End Function

        '******************************************************************************
        '$[oR[h`FCAuthSetting
        '$[Zbg`FÖ̊ԔmlیPʂ̐FCActiveDirectoryDomainInfo
        '$[Zbg`FÖ̊ԔmlیPʂl
        '******************************************************************************/
        Public Shared Function ConvertList(ByVal source As V50OP.CActiveDirectoryDomainInfo) As V20Ou.Parameter.CActiveDirectoryDomainInfo
            Dim returnCollection As V20Ou.Parameter.CActiveDirectoryDomainInfo = Nothing
            ' A single domain entry goes through the same three-stage chain, and no stage is given
            ' a target object.
            returnCollection = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList( _
                               DataConvertV70.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList( _
                               V50toV30.UserAuth.CAuthSetting.ConvertList(source)))
            Return returnCollection
        End Function

    End Class
End Namespace
