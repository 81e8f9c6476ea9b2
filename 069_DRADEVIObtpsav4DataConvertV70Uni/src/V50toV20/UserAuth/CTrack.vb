' Converts V50 track data (collections, single track entries, track settings and type and size
' counters) to V20 by nesting the V50 to V30, V30 to V23 and V23 to V20 converters of the same
' names. Every method passes the innermost result outward, so V30 and V23 objects exist only as
' temporaries, and only the V23 to V20 stage ever sees the caller's destination. No field is
' mapped here; any field differences are handled inside the stage converters.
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
    '   Track—̈AWfZ[}bvNXC
    '[Note]
    '   V50̃AhtbVŊeStB[hɑΉĂ悤ɕϊ
    '      ΃[Xάŗaꂽʂ߁AΏۃf[^Ƃ̎gp͑Zbgʂ݂ȂB
    '      [V50AhFV23AhF솇AhFV30AhFV40AhFV20]
    '*******************************************************************************
    Public Class CTrack

        '******************************************************************************
        '   This method generates new CTrackInfoCollection object 
        '   which holds information of present object
        '   and return it
        '******************************************************************************/
        Public Shared Function CreateCollection(ByVal sourceList As V50Ou.CTrackInfoCollection) As V20Ou.CTrackInfoCollection
            ' Each stage creates its collection from the previous stage's result, and the V20
            ' collection built by the last stage is returned as is.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection( _
            DataConvertV70.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
            V50toV30.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As V50Ou.CTrackInfoCollection, _
                                             ByRef destList As V20Ou.CTrackInfoCollection, _
                                             ByVal intStartIndex As Integer) As Integer
            ' The first two stages always build intermediate collections from the whole
            ' sourceList. Only the V23 to V20 step receives destList and intStartIndex, and its
            ' Integer result is passed back unchanged, so the meaning of that number is whatever
            ' that stage defines.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection( _
                                    DataConvertV70.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
                                    V50toV30.UserAuth.CTrack.CreateCollection(sourceList)), _
                                    destList, _
                                    intStartIndex)
        End Function

        '*******************************************************************************
        '[oR[h`FCTrackInfo
        '[Note]
        '   Track—̈AWfZ[}bv
        '*******************************************************************************/
        Public Shared Function ConvertItem(ByVal source As V50Ou.CTrackInfo, ByVal dest As V20Ou.CTrackInfo) As V20Ou.CTrackInfo
            ' dest is taken ByVal here, unlike the setting and counter methods, so this call can
            ' never reassign the caller's variable; callers must use the returned object. The
            ' middle stage is always given Nothing as its target.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem( _
            DataConvertV70.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem( _
            V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        '******************************************************************************
        '$[oR[h`FCTrackSetting
        '$[Zbg`FÖ̊Ԃꎞ̐FCTrackSetting
        '$[Zbg`։FCTrackSetting
        '*******************************************************************************/
        Public Shared Function ConvertTrackSetting( _
                source As V50OP.CTrackSetting, _
                ByRef dest As V20OP.CTrackSetting) As V20OP.CTrackSetting
            Dim newSource As V50OP.CTrackSetting = source
            ' Because V30Values starts as Nothing, the V50 to V30 stage supplies the intermediate
            ' setting object.
            Dim V30Values As V30O.Device.UserAuth.Parameter.CTrackSetting = Nothing

            ' The ByRef dest is handed only to the V23 to V20 stage, and the V30 to V23 stage
            ' always gets Nothing. The result of that last stage is what this method returns.
            Dim returnValues As V20OP.CTrackSetting = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting( _
                    DataConvertV70.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
                    V50toV30.UserAuth.CTrack.ConvertTrackSetting(newSource, V30Values), Nothing), dest)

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
            ' Type counters follow the track setting pattern: an empty V30 target for the first
            ' stage, Nothing for the middle stage, and the caller's dest only for the last.
            Dim V30Values As V30O.Device.UserAuth.Parameter.CTypeCounter = Nothing

            Dim returnValues As V20OP.CTypeCounter = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter( _
                    DataConvertV70.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
                    V50toV30.UserAuth.CTrack.ConvertTypeCounter(newSource, V30Values), Nothing), dest)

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
            ' Size counters take the identical three-stage route. The nesting order cannot change,
            ' because each stage's input type is the previous stage's output type.
            Dim V30Values As V30O.Device.UserAuth.Parameter.CSizeCounter = Nothing

            Dim returnValues As V20OP.CSizeCounter = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter( _
                    DataConvertV70.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
                    V50toV30.UserAuth.CTrack.ConvertSizeCounter(newSource, V30Values), Nothing), dest)

            Return returnValues
        End Function

    End Class
End Namespace
